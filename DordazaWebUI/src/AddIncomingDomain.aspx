<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.AddIncomingDomain" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>Add an incoming domain</h3>
  <asp:FormView ID="FormView1" runat="server" DataSourceID="ObjectDataSource1" DefaultMode="Insert">
    <InsertItemTemplate>
      Line: <asp:TextBox ID="txtUserName" runat="server" Text='<%# Bind("UserName") %>' /><br />
      Domain: <asp:TextBox ID="txtServerDomain" runat="server" Text='<%# Bind("ServerDomain") %>' /><br />
      Match: <asp:TextBox ID="txtMatch" runat="server" Text='<%# Bind("MatchPattern") %>' /><br />
      Request line: <asp:TextBox ID="txtRequestLine" runat="server" Text='<%# Bind("ReplaceRequestLinePattern") %>' /><br />
      <asp:Button ID="InsertButton" runat="server" CommandName="Insert" Text="Add" />
    </InsertItemTemplate>
  </asp:FormView>
  <asp:Label ID="lblMessage" runat="server" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.Sip.Common.IncomingDomainSystem" InsertMethod="Add" DataObjectTypeName="Dordaza.Sip.Common.IncomingServerData" />
</asp:Content>
