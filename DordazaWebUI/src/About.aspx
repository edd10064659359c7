<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.About" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>About</h3>
  <p>SIP Server Administration: the web console of the SIP server, its users, rates, routes, calls and call records.</p>
</asp:Content>
