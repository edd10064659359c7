<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.BankCredit" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Bank credit" /></h3>
  <asp:Localize ID="Localize2" runat="server" Text="Top up a user's balance." />
  <asp:Localize ID="Localize3" runat="server" Text="" /><br />
  <asp:Label ID="Label13" runat="server" Text="User name: " /><asp:TextBox ID="txtUserName" runat="server" />
  <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtUserName" ErrorMessage="Enter a user name." Text="*" /><br />
  <asp:Label ID="Label14" runat="server" Text="Amount: " /><asp:TextBox ID="txtAmount" runat="server" />
  <asp:Localize ID="Localize4" runat="server" Text="" />
  <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtAmount" ErrorMessage="Enter an amount." Text="*" />
  <asp:RangeValidator ID="RangeValidator1" runat="server" ControlToValidate="txtAmount" Type="Double" MinimumValue="-100000" MaximumValue="100000" ErrorMessage="The amount is out of range." Text="*" />
  <asp:CompareValidator ID="CompareValidator4" runat="server" ControlToValidate="txtAmount" Operator="DataTypeCheck" Type="Double" ErrorMessage="The amount must be a number." Text="*" /><br />
  <asp:Button ID="CreditButton" runat="server" Text="Credit" />
  <asp:Label ID="lblMessage" runat="server" />
  <asp:ValidationSummary ID="ValidationSummary1" runat="server" />
  <asp:Panel ID="Panel1" runat="server" Visible="false">
    <asp:Label ID="Label4" runat="server" Text="User: " /><asp:Label ID="lblUserName" runat="server" /><br />
    <asp:Label ID="Label5" runat="server" Text="Old balance: " /><asp:Label ID="lblOldBalance" runat="server" />
    <asp:Localize ID="Localize5" runat="server" Text="" /><br />
    <asp:Label ID="Label6" runat="server" Text="New balance: " /><asp:Label ID="lblNewBalance" runat="server" />
    <asp:Localize ID="Localize6" runat="server" Text="" />
  </asp:Panel>
</asp:Content>
