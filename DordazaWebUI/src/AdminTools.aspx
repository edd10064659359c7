<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.AdminTools" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Admin password" /></h3>
  <asp:Localize ID="Localize2" runat="server" Text="" /><asp:Localize ID="Localize3" runat="server" Text="" />
  <asp:Label ID="Label4" runat="server" Text="User: " /><asp:Label ID="lblUserName" runat="server" /><br />
  <asp:Label ID="Label6" runat="server" Text="Old password: " /><asp:TextBox ID="txtOldPassword" runat="server" TextMode="Password" />
  <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtOldPassword" ErrorMessage="Enter the old password." Text="*" /><br />
  <asp:Label ID="Label7" runat="server" Text="New password: " /><asp:TextBox ID="txtNewPassword" runat="server" TextMode="Password" />
  <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtNewPassword" ErrorMessage="Enter the new password." Text="*" /><br />
  <asp:Label ID="Label8" runat="server" Text="Confirm: " /><asp:TextBox ID="txtConfirmPassword" runat="server" TextMode="Password" />
  <asp:RequiredFieldValidator ID="RequiredFieldValidator3" runat="server" ControlToValidate="txtConfirmPassword" ErrorMessage="Confirm the new password." Text="*" />
  <asp:CompareValidator ID="CompareValidator1" runat="server" ControlToValidate="txtConfirmPassword" ControlToCompare="txtNewPassword" ErrorMessage="The passwords differ." Text="*" /><br />
  <asp:Button ID="SaveButton" runat="server" Text="Save" />
  <asp:Label ID="lblMessage" runat="server" />
  <asp:ValidationSummary ID="ValidationSummary1" runat="server" />
</asp:Content>
