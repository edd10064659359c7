<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.UserDetail" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <asp:FormView ID="FormView1" runat="server" DataSourceID="ObjectDataSource1" DataKeyNames="UserId" DefaultMode="Edit">
    <EditItemTemplate>
        <asp:HiddenField ID="hidUserId" runat="server" Value='<%# Bind("UserId") %>' />
        Address of record: <asp:Label ID="lblAddressOfRecord" runat="server" Text='<%# Eval("AddressOfRecord") %>' /><br />
        Balance: <asp:Label ID="lblBalance" runat="server" Text='<%# Eval("Balance") %>' /><br />
        User name: <asp:TextBox ID="txtUserName" runat="server" Text='<%# Bind("UserName") %>' /><br />
        Password: <asp:TextBox ID="txtPassword" runat="server" Text='<%# Bind("Password") %>' /><br />
        Account policy: <asp:TextBox ID="txtAccountPolicyId" runat="server" Text='<%# Bind("AccountPolicyId") %>' /><br />
        Bank account: <asp:TextBox ID="txtBankAccountId" runat="server" Text='<%# Bind("BankAccountId") %>' /><br />
        Forward on no answer: <asp:TextBox ID="txtNoAnserForwardUri" runat="server" Text='<%# Bind("NoAnserForwardUri") %>' /><br />
        Forward when busy: <asp:TextBox ID="txtOnBusyForwardUri" runat="server" Text='<%# Bind("OnBusyForwardUri") %>' /><br />
        Forward always: <asp:TextBox ID="txtTermlessForwardUri" runat="server" Text='<%# Bind("TermlessForwardUri") %>' /><br />
        Rate group: <asp:DropDownList ID="ddPstnRateGroup" runat="server" DataSourceID="ObjectDataSource2" DataTextField="GroupName" DataValueField="Id" SelectedValue='<%# Bind("PstnRateGroupId") %>' /><br />
        <asp:CheckBox ID="chkStatus" runat="server" Text="Active" Checked='<%# Bind("Status") %>' /><br />
        <asp:CheckBox ID="chkCanInDomainSip" runat="server" Text="In-domain calls" Checked='<%# Bind("CanInDomainSip") %>' /><br />
        <asp:CheckBox ID="chkCanLocalPSTN" runat="server" Text="Domestic PSTN calls" Checked='<%# Bind("CanLocalPSTN") %>' /><br />
        <asp:CheckBox ID="chkCanInternationalPSTN" runat="server" Text="International PSTN calls" Checked='<%# Bind("CanInternationalPSTN") %>' /><br />
        <asp:Button ID="UpdateButton" runat="server" CommandName="Update" Text="Save" />
    </EditItemTemplate>
    <InsertItemTemplate>
        User name: <asp:TextBox ID="txtUserName" runat="server" Text='<%# Bind("UserName") %>' /><br />
        Password: <asp:TextBox ID="txtPassword" runat="server" Text='<%# Bind("Password") %>' /><br />
        <asp:Button ID="InsertButton" runat="server" CommandName="Insert" Text="Add" />
    </InsertItemTemplate>
  </asp:FormView>
  <asp:Label ID="lblResult" runat="server" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.WebSite.Client.SipUserManager" SelectMethod="GetUserById" UpdateMethod="Update" InsertMethod="AddUser" DataObjectTypeName="Dordaza.WebSite.Client.SipUserData">
    <SelectParameters><asp:QueryStringParameter Name="Id" QueryStringField="UserId" Type="String" /></SelectParameters>
  </asp:ObjectDataSource>
  <asp:ObjectDataSource ID="ObjectDataSource2" runat="server" TypeName="Dordaza.WebSite.Client.PstnRateGroupManager" SelectMethod="GetPstnRateGroupList" />
</asp:Content>
