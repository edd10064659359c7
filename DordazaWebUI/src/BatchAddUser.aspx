<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.BatchAddUser" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>Add users in a batch</h3>
  First user name (a number): <asp:TextBox ID="txtUserName" runat="server" /><br />
  Password: <asp:TextBox ID="txtPassword" runat="server" /><br />
  How many: <asp:TextBox ID="txtAddUserNumber" runat="server" /><br />
  <asp:Button ID="Button8" runat="server" Text="Add" />
  <asp:Label ID="lblMessage" runat="server" />
</asp:Content>
