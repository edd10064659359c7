<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.ClientGuide" %>
<!DOCTYPE html>
<html>
<head><title>Client guide</title><link id="Link1" runat="server" rel="icon" href="~/images/blank.png" /></head>
<body>
  <form id="form1" runat="server">
    <h3>Setting up a SIP client</h3>
    <asp:Image ID="Image1" runat="server" ImageUrl="~/images/blank.png" AlternateText="" />
    <p>Register the client with its user name and password at the server's domain and port (General settings).</p>
  </form>
</body>
</html>
