<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.DialogDetail" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>Call</h3>
  <asp:FormView ID="FormView1" runat="server" DataSourceID="ObjectDataSource1">
    <ItemTemplate>
      Call-ID: <asp:Label ID="lblCallID" runat="server" Text='<%# Eval("CallID") %>' /><br />
      Caller: <asp:Label ID="lblCallerId" runat="server" Text='<%# Eval("CallerId") %>' /><br />
      Called: <asp:Label ID="lblCalledId" runat="server" Text='<%# Eval("CalledId") %>' /><br />
      Status: <asp:Label ID="lblStatus" runat="server" Text='<%# Eval("Status") %>' /><br />
      Created: <asp:Label ID="lblCreateTime" runat="server" Text='<%# Eval("CreateTime") %>' /><br />
    </ItemTemplate>
  </asp:FormView>
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.Sip.Common.DialogSystem" SelectMethod="GetDialogSessionData">
    <SelectParameters><asp:QueryStringParameter Name="LocalKey" QueryStringField="LocalKey" Type="Int32" /></SelectParameters>
  </asp:ObjectDataSource>
</asp:Content>
