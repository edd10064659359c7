<%@ Control Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.UserModules_CallForward_AddUserControl" %>
<asp:CheckBox ID="checkTermlessForward" runat="server" Text="Always forward" />
<asp:Label ID="Label1" runat="server" Text=" to sip:" /><asp:TextBox ID="txtTermlessForwardUri" runat="server" />
<asp:Label ID="Message" runat="server" />
