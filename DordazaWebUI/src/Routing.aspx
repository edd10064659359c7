<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.Routing" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Outbound routes" /></h3>
  <a href="AddOutBoundDomain.aspx">Add a route</a>
  <asp:GridView ID="GridView1" runat="server" DataSourceID="ObjectDataSource1" DataKeyNames="ID" AutoGenerateColumns="false">
    <Columns>
      <asp:BoundField DataField="RoutngMatchPattern" HeaderText="Match" />
      <asp:BoundField DataField="ReplaceWriteRequestLinePattern" HeaderText="Request line" />
      <asp:BoundField DataField="ServerRemoteUri" HeaderText="Server" />
      <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" />
    </Columns>
  </asp:GridView>
  <asp:Label ID="lblMessage" runat="server" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.WebSite.Client.Routing" SelectMethod="GetRoutingList" UpdateMethod="Update" DeleteMethod="Delete" DataObjectTypeName="Dordaza.Sip.Common.RoutingData" />
</asp:Content>
