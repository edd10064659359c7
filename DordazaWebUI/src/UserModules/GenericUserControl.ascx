<%@ Control Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.UserModules_GenericUserControl" %>
<asp:Label ID="Label1" runat="server" Text="User name: " /><asp:TextBox ID="txtUserName" runat="server" /><br />
<asp:Label ID="Label2" runat="server" Text="Password: " /><asp:TextBox ID="txtPwd" runat="server" /><br />
