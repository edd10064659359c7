<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.Top" %>
<!DOCTYPE html>
<html>
<head><title>Top</title></head>
<body>
  <form id="form1" runat="server">
    <b>SIP Server Administration</b>
    <a href="copyRight.aspx" target="main">About this copy</a> |
    <a href="Logout.aspx" target="_top">Logout</a>
  </form>
</body>
</html>
