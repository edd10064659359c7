<%@ Page Language="C#" MasterPageFile="~/License/InstallLicense.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.RegisterGate" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Register and activate" /></h3>
  <asp:Localize ID="Localize2" runat="server" Text="Send the registration and activate this server." /><br />
  <asp:Button ID="Button1" runat="server" Text="Activate" />
  <asp:Button ID="Button2" runat="server" Text="Done" />
  <asp:Label ID="lblMessage" runat="server" />
</asp:Content>
