<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.UserCallDetailDisplay" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>Call details</h3>
  <asp:GridView ID="GridView1" runat="server" DataSourceID="ObjectDataSource1" AutoGenerateColumns="false">
    <Columns>
      <asp:BoundField DataField="CallerId" HeaderText="Caller" />
      <asp:BoundField DataField="CalledId" HeaderText="Called" />
      <asp:BoundField DataField="AcctStartTime" HeaderText="Start" />
      <asp:BoundField DataField="AcctStopTime" HeaderText="Stop" />
      <asp:BoundField DataField="SessionTimes" HeaderText="Seconds" />
      <asp:BoundField DataField="Amount" HeaderText="Amount" />
    </Columns>
  </asp:GridView>
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.WebSite.Client.UserCallDetails" SelectMethod="GetUserCdr">
    <SelectParameters>
      <asp:Parameter Name="userId" Type="Object" />
      <asp:Parameter Name="callingType" DefaultValue="0" Type="Int32" />
      <asp:QueryStringParameter Name="startTime" QueryStringField="startTime" Type="DateTime" />
      <asp:QueryStringParameter Name="stopTime" QueryStringField="stopTime" Type="DateTime" />
    </SelectParameters>
  </asp:ObjectDataSource>
</asp:Content>
