<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.General" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <asp:FormView ID="FormView1" runat="server" DataSourceID="ObjectDataSource1" DefaultMode="Edit">
    <ItemTemplate>
        Domain: <asp:Label ID="lbldomain" runat="server" Text='<%# Eval("domain") %>' /><br />
        Public IP: <asp:Label ID="lblpublicIP" runat="server" Text='<%# Eval("publicIP") %>' /><br />
        Port: <asp:Label ID="lblport" runat="server" Text='<%# Eval("port") %>' /><br />
        T1 (ms): <asp:Label ID="lblt1" runat="server" Text='<%# Eval("t1") %>' /><br />
        T2 (ms): <asp:Label ID="lblt2" runat="server" Text='<%# Eval("t2") %>' /><br />
        T4 (ms): <asp:Label ID="lblt4" runat="server" Text='<%# Eval("t4") %>' /><br />
        Max-Forwards: <asp:Label ID="lblmaxForward" runat="server" Text='<%# Eval("maxForward") %>' /><br />
        Server banner: <asp:Label ID="lblserverBanner" runat="server" Text='<%# Eval("serverBanner") %>' /><br />
        <asp:Button ID="EditButton" runat="server" CommandName="Edit" Text="Edit" />
    </ItemTemplate>
    <EditItemTemplate>
        Domain: <asp:TextBox ID="txtdomain" runat="server" Text='<%# Bind("domain") %>' /><br />
        Public IP: <asp:TextBox ID="txtpublicIP" runat="server" Text='<%# Bind("publicIP") %>' /><br />
        Port: <asp:TextBox ID="txtport" runat="server" Text='<%# Bind("port") %>' /><br />
        T1 (ms): <asp:TextBox ID="txtt1" runat="server" Text='<%# Bind("t1") %>' /><br />
        T2 (ms): <asp:TextBox ID="txtt2" runat="server" Text='<%# Bind("t2") %>' /><br />
        T4 (ms): <asp:TextBox ID="txtt4" runat="server" Text='<%# Bind("t4") %>' /><br />
        Max-Forwards: <asp:TextBox ID="txtmaxForward" runat="server" Text='<%# Bind("maxForward") %>' /><br />
        Server banner: <asp:TextBox ID="txtserverBanner" runat="server" Text='<%# Bind("serverBanner") %>' /><br />
        Version: <asp:TextBox ID="txtVersion" runat="server" ReadOnly="true" Text='<%# Bind("Version") %>' /><br />
        <asp:CheckBox ID="CheckBox1" runat="server" Text="Authenticate REGISTER" Checked='<%# Bind("AuthenticationRegister") %>' /><br />
        <asp:CheckBox ID="CheckBox2" runat="server" Text="Authenticate INVITE" Checked='<%# Bind("AuthenticationInvite") %>' /><br />
        <asp:CheckBox ID="CheckBox4" runat="server" Text="External address in use" Checked='<%# Bind("IsExistExternalIP") %>' OnCheckedChanged="CheckBox4_CheckedChanged" /><br />
        <asp:Button ID="UpdateButton" runat="server" CommandName="Update" Text="Save" />
    </EditItemTemplate>
  </asp:FormView>
  <asp:Label ID="lblMessage" runat="server" />
  <asp:ValidationSummary ID="ValidationSummary1" runat="server" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.WebSite.Client.Generic" SelectMethod="GetData" UpdateMethod="SetData" DataObjectTypeName="Dordaza.Sip.Common.GenericData" />
</asp:Content>
