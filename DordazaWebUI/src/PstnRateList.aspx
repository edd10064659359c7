<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.PstnRateList" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize2" runat="server" Text="PSTN rates" /></h3>
  <asp:DropDownList ID="DropDownList1" runat="server" DataSourceID="ObjectDataSource2" DataTextField="GroupName" DataValueField="Id" AutoPostBack="true" />
  <asp:Localize ID="Localize1" runat="server" Text="" /> <a href="AddPstnRate.aspx">Add a rate</a>
  <asp:GridView ID="GridView1" runat="server" DataSourceID="ObjectDataSource1" DataKeyNames="Id" AutoGenerateColumns="false">
    <Columns>
      <asp:BoundField DataField="Prefix" HeaderText="Prefix" />
      <asp:BoundField DataField="Location" HeaderText="Location" />
      <asp:BoundField DataField="UnitPrice" HeaderText="Unit price" />
      <asp:BoundField DataField="Unit" HeaderText="Unit (s)" />
      <asp:CommandField ShowEditButton="true" ShowDeleteButton="true" />
    </Columns>
  </asp:GridView>
  <asp:Label ID="lblMessage" runat="server" />
  <asp:ObjectDataSource ID="ObjectDataSource2" runat="server" TypeName="Dordaza.WebSite.Client.PstnRateGroupManager" SelectMethod="GetPstnRateGroupList" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.WebSite.Client.PstnRateGroupManager" SelectMethod="GetGeneralRateList" UpdateMethod="Update" DeleteMethod="Delete">
    <SelectParameters><asp:ControlParameter Name="pstnGroupId" ControlID="DropDownList1" PropertyName="SelectedValue" Type="Int32" /></SelectParameters>
    <UpdateParameters>
      <asp:ControlParameter Name="pstnGroupId" ControlID="DropDownList1" PropertyName="SelectedValue" Type="Int32" />
      <asp:Parameter Name="rate" Type="Object" />
      <asp:Parameter Name="Prefix" Type="String" /><asp:Parameter Name="UnitPrice" Type="Decimal" /><asp:Parameter Name="Unit" Type="Int32" /><asp:Parameter Name="Location" Type="String" /><asp:Parameter Name="id" Type="Int32" />
    </UpdateParameters>
    <DeleteParameters>
      <asp:ControlParameter Name="pstnGroupId" ControlID="DropDownList1" PropertyName="SelectedValue" Type="Int32" />
      <asp:Parameter Name="rate" Type="Object" />
      <asp:Parameter Name="Prefix" Type="String" DefaultValue="" /><asp:Parameter Name="UnitPrice" Type="Decimal" DefaultValue="0" /><asp:Parameter Name="Unit" Type="Int32" DefaultValue="0" /><asp:Parameter Name="Location" Type="String" DefaultValue="" /><asp:Parameter Name="id" Type="Int32" />
    </DeleteParameters>
  </asp:ObjectDataSource>
</asp:Content>
