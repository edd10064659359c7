<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.Navigation" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <asp:Button ID="Button3" runat="server" Text="Back" PostBackUrl="~/Main.aspx" />
  <asp:Button ID="Button2" runat="server" Text="Service status" PostBackUrl="~/ServiceStatus.aspx" />
</asp:Content>
