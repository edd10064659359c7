<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.MessageTest" %>
<!DOCTYPE html>
<html>
<head><title>Message test</title></head>
<body>
  <form id="form1" runat="server">
    To: <asp:TextBox ID="txtCallee" runat="server" /> <asp:TextBox ID="txtMessageContent" runat="server" />
    <asp:Button ID="Button1" runat="server" Text="Send to the user" /><br />
    <asp:TextBox ID="txtBoardMessage" runat="server" />
    <asp:Button ID="Button2" runat="server" Text="Send to all users" /><br />
    <asp:Label ID="lblMessage" runat="server" />
  </form>
</body>
</html>
