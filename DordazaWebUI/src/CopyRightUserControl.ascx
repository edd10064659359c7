<%@ Control Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.CopyRightUserControl" %>
<div class="copyright">
  <asp:Label ID="lblSoftwareEdition" runat="server" />
  <asp:Label ID="lblVersionType" runat="server" />
  <asp:Label ID="lblDays" runat="server" />
  <asp:Label ID="lblMaxUsers" runat="server" />
  <asp:HyperLink ID="btnBuy" runat="server" Visible="false" NavigateUrl="~/License/InputLicense.aspx" Text="Buy" />
</div>
