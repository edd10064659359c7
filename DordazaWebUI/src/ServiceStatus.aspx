<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.ServiceStatus" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize4" runat="server" Text="Service status" /></h3>
  <asp:Localize ID="Localize2" runat="server" Text="Start or stop the SIP server's listening." />
  <asp:Localize ID="Localize3" runat="server" Text="" /><br />
  <asp:Label ID="Label4" runat="server" Text="Status: " /><asp:Label ID="lblServiceStatus" runat="server" /><br />
  <asp:Label ID="Label6" runat="server" Text="Running for: " /><asp:Label ID="lblRunTime" runat="server" /><br />
  <asp:Button ID="StartButton" runat="server" Text="Start" />
  <asp:Button ID="StopButton" runat="server" Text="Stop" />
  <asp:Label ID="lblMessage" runat="server" />
</asp:Content>
