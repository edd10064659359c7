<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.NoRunService" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <p>The SIP server is not running or cannot be reached.</p>
</asp:Content>
