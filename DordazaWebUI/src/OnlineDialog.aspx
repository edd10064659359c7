<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.OnlineDialog" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Active calls" /></h3>
  <asp:GridView ID="DialogGridView" runat="server" DataSourceID="ObjectDataSource1" DataKeyNames="LocalKey" AutoGenerateColumns="false">
    <Columns>
      <asp:HyperLinkField DataTextField="CallID" HeaderText="Call" DataNavigateUrlFields="LocalKey" DataNavigateUrlFormatString="DialogDetail.aspx?LocalKey={0}" />
      <asp:BoundField DataField="CallerId" HeaderText="Caller" />
      <asp:BoundField DataField="CalledId" HeaderText="Called" />
      <asp:BoundField DataField="Status" HeaderText="Status" />
      <asp:TemplateField>
        <ItemTemplate>
          <asp:LinkButton ID="DisconnectionLinkButton" runat="server" CommandName="Delete" Text="Disconnect" OnClientClick="return confirm('Disconnect this call?');" />
        </ItemTemplate>
      </asp:TemplateField>
    </Columns>
  </asp:GridView>
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.Sip.Common.DialogSystem" SelectMethod="get_DialogsSession" DeleteMethod="HangUpDialogSession">
    <DeleteParameters><asp:Parameter Name="LocalKey" Type="Int32" /></DeleteParameters>
  </asp:ObjectDataSource>
</asp:Content>
