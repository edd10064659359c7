<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.AddPstnRate" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>Add a PSTN rate</h3>
  <asp:FormView ID="FormView1" runat="server" DataSourceID="ObjectDataSource1" DefaultMode="Insert">
    <InsertItemTemplate>
      Rate group: <asp:DropDownList ID="ddGroup" runat="server" DataSourceID="ObjectDataSource2" DataTextField="GroupName" DataValueField="Id" SelectedValue='<%# Bind("PstnRateGroupId") %>' /><br />
      Prefix: <asp:TextBox ID="txtPrefix" runat="server" Text='<%# Bind("Prefix") %>' /><br />
      Location: <asp:TextBox ID="txtLocation" runat="server" Text='<%# Bind("Location") %>' /><br />
      Unit price: <asp:TextBox ID="txtUnitPrice" runat="server" Text='<%# Bind("UnitPrice") %>' /><br />
      Unit (s): <asp:TextBox ID="txtUnit" runat="server" Text='<%# Bind("Unit") %>' /><br />
      <asp:Button ID="InsertButton" runat="server" CommandName="Insert" Text="Add" />
    </InsertItemTemplate>
  </asp:FormView>
  <asp:Label ID="lblMessage" runat="server" />
  <asp:ObjectDataSource ID="ObjectDataSource2" runat="server" TypeName="Dordaza.WebSite.Client.PstnRateGroupManager" SelectMethod="GetPstnRateGroupList" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.WebSite.Client.PstnRateGroupManager" InsertMethod="Add" DataObjectTypeName="Dordaza.WebSite.Client.PstnGroupGeneralRate" />
</asp:Content>
