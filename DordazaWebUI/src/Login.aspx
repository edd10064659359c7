<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.Login" %>
<!DOCTYPE html>
<html>
<head><title>Login</title></head>
<body>
  <form id="form1" runat="server">
    <h3>SIP Server Administration</h3>
    <asp:Label ID="lblUserName" runat="server" AssociatedControlID="userName" Text="User name" />
    <asp:TextBox ID="userName" runat="server" /><br />
    <asp:Label ID="lblPassword" runat="server" AssociatedControlID="Password" Text="Password" />
    <asp:TextBox ID="Password" runat="server" TextMode="Password" /><br />
    <asp:ImageButton ID="LoginButton" runat="server" ImageUrl="~/images/blank.png" AlternateText="Login" />
    <asp:Label ID="errorMessage" runat="server" EnableViewState="false" />
  </form>
</body>
</html>
