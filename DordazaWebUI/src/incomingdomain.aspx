<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.IncomingDomain" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Incoming domains" /></h3>
  <a href="AddIncomingDomain.aspx">Add an incoming domain</a>
  <asp:GridView ID="GridView1" runat="server" DataSourceID="ObjectDataSource1" DataKeyNames="ID" AutoGenerateColumns="false">
    <Columns>
      <asp:BoundField DataField="UserName" HeaderText="Line" />
      <asp:BoundField DataField="ServerDomain" HeaderText="Domain" />
      <asp:BoundField DataField="MatchPattern" HeaderText="Match" />
      <asp:BoundField DataField="ReplaceRequestLinePattern" HeaderText="Request line" />
      <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" />
    </Columns>
  </asp:GridView>
  <asp:Label ID="lblMessage" runat="server" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.Sip.Common.IncomingDomainSystem" SelectMethod="GetRoutingList" UpdateMethod="Update" DeleteMethod="Delete" DataObjectTypeName="Dordaza.Sip.Common.IncomingServerData" />
</asp:Content>
