<%@ Page Language="C#" MasterPageFile="~/License/InstallLicense.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.InputLicense" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Licence" /></h3>
  <asp:TextBox ID="TextBox1" runat="server" ReadOnly="true" Text="This server is not activated." /><br />
  <asp:Localize ID="Localize2" runat="server" Text="Enter the product id to activate it." />
  <asp:Localize ID="Localize3" runat="server" Text="Product id: " />
  <asp:TextBox ID="txtproductId" runat="server" />
  <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtproductId" ErrorMessage="Enter the product id." Text="*" />
  <asp:Button ID="Button1" runat="server" Text="Next" /><br />
  <asp:Localize ID="Localize4" runat="server" Text="" />
  <a href="RegisterActive.aspx">Register and activate</a> | <a href="OffLineActive.aspx">Activate off line</a>
</asp:Content>
