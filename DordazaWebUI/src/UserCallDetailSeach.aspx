<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.UserCallDetailSeach" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>Call detail search</h3>
  <asp:Label ID="Label1" runat="server" Text="User name: " /><asp:TextBox ID="txtUserName" runat="server" /><br />
  <asp:RadioButton ID="RadioButtonForeMonth" runat="server" GroupName="Month" Text="Last month" />
  <asp:RadioButton ID="RadioButtonCurrentMonth" runat="server" GroupName="Month" Text="This month" Checked="true" /><br />
  <asp:Button ID="btnSearchDetail" runat="server" Text="Search" />
  <asp:Label ID="lblMessage" runat="server" />
</asp:Content>
