<%@ Page Language="C#" MasterPageFile="~/License/InstallLicense.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.OffLineActive_aspx" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Activate off line" /></h3>
  Request code: <asp:TextBox ID="lblRequest" runat="server" ReadOnly="true" /><br />
  Activation code: <asp:TextBox ID="txtActiveCode" runat="server" /><br />
  <asp:Button ID="Button1" runat="server" Text="Activate" />
  <asp:Button ID="Button2" runat="server" Text="Done" />
  <asp:Label ID="lblMessage" runat="server" />
</asp:Content>
