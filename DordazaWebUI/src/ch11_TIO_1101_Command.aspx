<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.ch11_TIO_1101_Command" %>
<!DOCTYPE html>
<html>
<head><title>Commands</title></head>
<body>
  <form id="form1" runat="server">
    <asp:DetailsView ID="DetailsView1" runat="server" DataSourceID="SqlDataSource2" DataKeyNames="ProductID" AllowPaging="true" AutoGenerateRows="true" AutoGenerateEditButton="true" />
    <asp:SqlDataSource ID="SqlDataSource2" runat="server" ConnectionString="<%$ ConnectionStrings:SampleDB %>" ProviderName="<%$ ConnectionStrings:SampleDB.ProviderName %>"
      SelectCommand="SELECT ProductID, ProductName, UnitPrice FROM Products ORDER BY ProductID"
      UpdateCommand="UPDATE Products SET ProductName = @ProductName, UnitPrice = @UnitPrice WHERE ProductID = @ProductID" />
  </form>
</body>
</html>
