<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.CopyRight" %>
<%@ Register Src="~/CopyRightUserControl.ascx" TagPrefix="uc" TagName="CopyRight" %>
<!DOCTYPE html>
<html>
<head><title>Copyright</title></head>
<body>
  <form id="form1" runat="server">
    <uc:CopyRight ID="CopyRightUserControl1" runat="server" />
  </form>
</body>
</html>
