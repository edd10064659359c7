<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.WebForm1" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <p>WebForm1</p>
</asp:Content>
