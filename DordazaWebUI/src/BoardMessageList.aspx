<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.BoardMessageList" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize4" runat="server" Text="Board messages" /></h3>
  <asp:Localize ID="Localize2" runat="server" Text="" /><asp:Localize ID="Localize3" runat="server" Text="" />
  <asp:DropDownList ID="ddCallingType" runat="server"><asp:ListItem Value="0" Text="To one user" /><asp:ListItem Value="1" Text="To all users" /></asp:DropDownList><br />
  From: <asp:TextBox ID="txtCaller" runat="server" />
  <asp:RequiredFieldValidator ID="RequiredFieldValidator2" runat="server" ControlToValidate="txtCaller" ErrorMessage="Enter the sender." Text="*" /><br />
  To: <asp:TextBox ID="txtCallee" runat="server" /><asp:Label ID="Label1" runat="server" Text=" (one user only)" /><br />
  <asp:TextBox ID="txtBoardMessage" runat="server" TextMode="MultiLine" />
  <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtBoardMessage" ErrorMessage="Enter the message." Text="*" /><br />
  <asp:Button ID="Button7" runat="server" Text="Send" />
  <asp:Label ID="lblMessage" runat="server" />
  <h4><asp:Localize ID="Localize1" runat="server" Text="Latest messages" /></h4>
  <asp:GridView ID="GridView1" runat="server" DataSourceID="ObjectDataSource1" AutoGenerateColumns="false">
    <Columns>
      <asp:BoundField DataField="CreateDateTime" HeaderText="Time" />
      <asp:BoundField DataField="Caller" HeaderText="From" />
      <asp:BoundField DataField="Called" HeaderText="To" />
      <asp:BoundField DataField="Content" HeaderText="Message" />
    </Columns>
  </asp:GridView>
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.Sip.Common.MessageSystem" SelectMethod="GetBoardMessageTop10List" />
</asp:Content>
