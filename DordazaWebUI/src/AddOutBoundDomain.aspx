<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.AddOutBoundDomain" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>Add an outbound route</h3>
  <asp:FormView ID="FormView1" runat="server" DataSourceID="ObjectDataSource1" DefaultMode="Insert">
    <InsertItemTemplate>
      Match: <asp:TextBox ID="txtMatch" runat="server" Text='<%# Bind("RoutngMatchPattern") %>' /><br />
      Request line: <asp:TextBox ID="txtRequestLine" runat="server" Text='<%# Bind("ReplaceWriteRequestLinePattern") %>' /><br />
      Server: <asp:TextBox ID="txtServer" runat="server" Text='<%# Bind("ServerRemoteUri") %>' /><br />
      <asp:Button ID="InsertButton" runat="server" CommandName="Insert" Text="Add" />
    </InsertItemTemplate>
  </asp:FormView>
  <asp:Label ID="lblMessage" runat="server" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.WebSite.Client.Routing" InsertMethod="Add" DataObjectTypeName="Dordaza.Sip.Common.RoutingData" />
</asp:Content>
