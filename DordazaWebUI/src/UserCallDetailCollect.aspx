<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.UserCallDetailCollect" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>Call detail summary</h3>
  <p><a href="UserCallDetailSeach.aspx">Search the call details of a user</a></p>
</asp:Content>
