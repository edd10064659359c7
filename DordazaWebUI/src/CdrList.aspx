<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.CdrList" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize1" runat="server" Text="Latest call records" /></h3>
  <asp:GridView ID="GridView1" runat="server" DataSourceID="ObjectDataSource1" DataMember="Cdr" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.Sip.Common.CdrSystem" SelectMethod="get_LastCDRs" />
</asp:Content>
