<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.UserList" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Users" /></h3>
  <asp:GridView ID="GridView1" runat="server" DataSourceID="ObjectDataSource1" DataKeyNames="UserId" AutoGenerateColumns="false">
    <Columns>
      <asp:HyperLinkField DataTextField="UserName" HeaderText="User" DataNavigateUrlFields="UserId" DataNavigateUrlFormatString="UserDetail.aspx?UserId={0}" />
      <asp:BoundField DataField="AddressOfRecord" HeaderText="Address of record" />
      <asp:BoundField DataField="Balance" HeaderText="Balance" />
      <asp:CheckBoxField DataField="Status" HeaderText="Active" />
      <asp:CommandField ShowDeleteButton="true" />
    </Columns>
  </asp:GridView>
  <asp:Label ID="lblMessage" runat="server" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.WebSite.Client.SipUserManager" SelectMethod="GetUsers" DeleteMethod="Delete" DataObjectTypeName="Dordaza.WebSite.Client.SipUserData" />
</asp:Content>
