<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.TestDB" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3>Database test</h3>
  <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:SampleDB %>" ProviderName="<%$ ConnectionStrings:SampleDB.ProviderName %>" SelectCommand="SELECT ProductID, ProductName, UnitPrice FROM Products" />
  <asp:GridView runat="server" DataSourceID="SqlDataSource1" />
</asp:Content>
