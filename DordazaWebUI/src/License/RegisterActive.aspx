<%@ Page Language="C#" MasterPageFile="~/License/InstallLicense.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.RegisterActive" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>Register and activate</h3>
  <asp:Label ID="Label3" runat="server" Text="Company: " /><asp:TextBox ID="txtCompany" runat="server" /><br />
  <asp:Label ID="Label4" runat="server" Text="Name: " /><asp:TextBox ID="txtUserName" runat="server" />
  <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtUserName" ErrorMessage="Enter a name." Text="*" /><br />
  <asp:Label ID="Label5" runat="server" Text="Telephone: " /><asp:TextBox ID="txtTelephone" runat="server" /><br />
  <asp:Label ID="Label6" runat="server" Text="Mobile: " /><asp:TextBox ID="txtCellPhone" runat="server" /><br />
  <asp:Label ID="Label7" runat="server" Text="E-mail: " /><asp:TextBox ID="txtEmail" runat="server" />
  <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtEmail" ErrorMessage="Enter an e-mail address." Text="*" />
  <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtEmail" ValidationExpression="[^@\s]+@[^@\s]+" ErrorMessage="Enter a valid e-mail address." Text="*" /><br />
  <asp:CheckBox ID="CheckBox1" runat="server" Text="I accept the licence terms" /><br />
  <asp:Button ID="Button1" runat="server" Text="Next" />
  <asp:Label ID="lblMessage" runat="server" />
</asp:Content>
