<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.ExternIPManager" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>External address</h3>
  <asp:DropDownList ID="DropDownList1" runat="server" AutoPostBack="true">
    <asp:ListItem Value="1" Text="Check automatically" /><asp:ListItem Value="2" Text="Fixed address" /><asp:ListItem Value="3" Text="Router (UPnP)" /><asp:ListItem Value="4" Text="Off" />
  </asp:DropDownList>
  <asp:MultiView ID="MultiView1" runat="server" ActiveViewIndex="3">
    <asp:View ID="View1" runat="server">
      <asp:Localize ID="Localize1" runat="server" Text="Check the external address automatically." /><asp:Localize ID="Localize2" runat="server" Text="" /><asp:Localize ID="Localize3" runat="server" Text="" /><br />
      <asp:Label ID="Label19" runat="server" Text="External address: " /><asp:Label ID="lblExtranIPAddress" runat="server" /><br />
      <asp:Label ID="Label20" runat="server" Text="Check every (s): " /><asp:TextBox ID="txtCheckTime" runat="server" />
      <asp:RangeValidator ID="RangeValidator2" runat="server" ControlToValidate="txtCheckTime" Type="Integer" MinimumValue="1" MaximumValue="86400" ErrorMessage="1 to 86400 seconds." Text="*" /><br />
      <asp:Button ID="Button11" runat="server" Text="Save" /> <asp:Button ID="Button12" runat="server" Text="Reload" CausesValidation="false" />
    </asp:View>
    <asp:View ID="View2" runat="server">
      <asp:Localize ID="Localize7" runat="server" Text="A fixed external address." /><asp:Localize ID="Localize8" runat="server" Text="" /><asp:Localize ID="Localize9" runat="server" Text="" /><br />
      <asp:Label ID="Label13" runat="server" Text="External address: " /><asp:TextBox ID="txtStaticExternIPAddress" runat="server" />
      <asp:RegularExpressionValidator ID="RegularExpressionValidator1" runat="server" ControlToValidate="txtStaticExternIPAddress" ValidationExpression="\d{1,3}(\.\d{1,3}){3}" ErrorMessage="Enter an IPv4 address." Text="*" /><br />
      <asp:Button ID="Button5" runat="server" Text="Save" /> <asp:Button ID="Button6" runat="server" Text="Reload" CausesValidation="false" />
    </asp:View>
    <asp:View ID="View3" runat="server">
      <asp:Localize ID="Localize4" runat="server" Text="Map the ports on the router by UPnP." /><asp:Localize ID="Localize5" runat="server" Text="" /><asp:Localize ID="Localize6" runat="server" Text="" /><br />
      <asp:Label ID="Label3" runat="server" Text="Router address: " /><asp:TextBox ID="txtUPnPRouteIPAddress" runat="server" />
      <asp:RegularExpressionValidator ID="RegularExpressionValidator2" runat="server" ControlToValidate="txtUPnPRouteIPAddress" ValidationExpression="\d{1,3}(\.\d{1,3}){3}" ErrorMessage="Enter an IPv4 address." Text="*" /><br />
      <asp:Label ID="Label9" runat="server" Text="Map the signalling port: " /><asp:CheckBox ID="chkSignPort" runat="server" /><br />
      <asp:Label ID="Label10" runat="server" Text="Map the media ports: " /><asp:CheckBox ID="chkMediaPort" runat="server" /><br />
      <asp:Label ID="Label11" runat="server" Text="External address: " /><asp:Label ID="lblUPnPExternIP" runat="server" /><br />
      <asp:Button ID="Button7" runat="server" Text="Save" /> <asp:Button ID="Button8" runat="server" Text="Reload" CausesValidation="false" />
    </asp:View>
    <asp:View ID="View4" runat="server">
      <asp:Localize ID="Localize10" runat="server" Text="No external address." /><asp:Localize ID="Localize11" runat="server" Text="" /><asp:Localize ID="Localize12" runat="server" Text="" /><br />
      <asp:Button ID="Button9" runat="server" Text="Save" /> <asp:Button ID="Button10" runat="server" Text="Reload" CausesValidation="false" />
    </asp:View>
  </asp:MultiView>
  <asp:Label ID="lblMessage" runat="server" />
</asp:Content>
