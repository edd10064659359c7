<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.OnlineUser" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Online users" /></h3>
  <asp:GridView ID="GridView1" runat="server" DataSourceID="ObjectDataSource1" AutoGenerateColumns="false">
    <Columns>
      <asp:BoundField DataField="UserName" HeaderText="User" />
      <asp:BoundField DataField="ClientDeviceType" HeaderText="Device" />
      <asp:BoundField DataField="Address" HeaderText="Address" />
      <asp:BoundField DataField="RegisterTime" HeaderText="Registered" />
    </Columns>
  </asp:GridView>
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.Sip.Common.LocationSystem" SelectMethod="get_Registrations" />
</asp:Content>
