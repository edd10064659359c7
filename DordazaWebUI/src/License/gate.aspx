<%@ Page Language="C#" MasterPageFile="~/License/InstallLicense.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.gate" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Activate" /></h3>
  <asp:Localize ID="Localize2" runat="server" Text="Activate this server with the product id entered." /><br />
  <asp:Button ID="Button1" runat="server" Text="Activate" />
  <asp:Button ID="Button2" runat="server" Text="Done" CausesValidation="false" />
  <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="~/License/OffLineActive.aspx" Text="Activate off line" />
  <asp:Label ID="lblMessage" runat="server" />
</asp:Content>
