<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.ch12_TIO_1201_EnableInsertionInDataSourceControl" %>
<!DOCTYPE html>
<html>
<head><title>Insert a record</title></head>
<body>
  <form id="form1" runat="server">
    <asp:SqlDataSource ID="SqlDataSource1" runat="server" ConnectionString="<%$ ConnectionStrings:SampleDB %>" ProviderName="<%$ ConnectionStrings:SampleDB.ProviderName %>"
      SelectCommand="SELECT ProductID, ProductName, UnitPrice FROM Products ORDER BY ProductID"
      InsertCommand="INSERT INTO Products (ProductName, UnitPrice) VALUES (@ProductName, @UnitPrice)" />
    <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource1" DataKeyNames="ProductID" AllowPaging="true" AutoGenerateRows="false" AutoGenerateInsertButton="true">
      <Fields>
        <asp:BoundField DataField="ProductID" HeaderText="Id" ReadOnly="true" InsertVisible="false" />
        <asp:BoundField DataField="ProductName" HeaderText="Name" />
        <asp:BoundField DataField="UnitPrice" HeaderText="Unit price" />
      </Fields>
    </asp:DetailsView>
  </form>
</body>
</html>
