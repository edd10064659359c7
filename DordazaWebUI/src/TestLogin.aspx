<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.TestLogin" %>
<!DOCTYPE html>
<html>
<head><title>Login test</title></head>
<body>
  <form id="form1" runat="server">
    <asp:Label ID="Label1" runat="server" AssociatedControlID="userName" Text="User name" />
    <asp:TextBox ID="userName" runat="server" /><br />
    <asp:Label ID="Label2" runat="server" AssociatedControlID="Password" Text="Password" />
    <asp:TextBox ID="Password" runat="server" TextMode="Password" /><br />
    <asp:ImageButton ID="LoginButton" runat="server" ImageUrl="~/images/blank.png" AlternateText="Login" />
    <asp:Label ID="errorMessage" runat="server" />
  </form>
</body>
</html>
