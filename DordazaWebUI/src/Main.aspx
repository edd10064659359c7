<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.Main" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>Welcome</h3>
  <asp:Label ID="lblDays" runat="server" />
  <asp:Label ID="lblComputerCode" runat="server" />
  <asp:TextBox ID="txtCurrentActiveCode" runat="server" ReadOnly="true" Visible="false" />
  <asp:TextBox ID="txtActiveCode" runat="server" Visible="false" />
  <asp:Button ID="btnActive" runat="server" Text="Activate" PostBackUrl="~/License/InputLicense.aspx" />
  <asp:Label ID="lblMessage" runat="server" />
</asp:Content>
