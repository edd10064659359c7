<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dordaza.Web.UI.TaskMenu" %>
<!DOCTYPE html>
<html>
<head><title>Menu</title></head>
<body>
  <form id="form1" runat="server">
    <asp:HyperLink runat="server" NavigateUrl="~/ServiceStatus.aspx" Target="main" Text="Service status" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/General.aspx" Target="main" Text="General settings" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/UserList.aspx" Target="main" Text="Users" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/UserDetail.aspx?Mode=Insert" Target="main" Text="Add user" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/BatchAddUser.aspx" Target="main" Text="Add users in a batch" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/BankCredit.aspx" Target="main" Text="Bank credit" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/ChangeLogList.aspx" Target="main" Text="Charge log" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/PstnRateList.aspx" Target="main" Text="PSTN rates" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/Routing.aspx" Target="main" Text="Outbound routes" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/incomingdomain.aspx" Target="main" Text="Incoming domains" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/OnlineUser.aspx" Target="main" Text="Online users" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/OnlineDialog.aspx" Target="main" Text="Active calls" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/CdrList.aspx" Target="main" Text="Latest call records" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/UserCdrByDay.aspx" Target="main" Text="Call records by day" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/UserCdrByMonth.aspx" Target="main" Text="Call records by month" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/UserCallDetailSeach.aspx" Target="main" Text="Call detail search" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/DeleteCDR.aspx" Target="main" Text="Delete call records" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/BoardMessageList.aspx" Target="main" Text="Board messages" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/MessageTest.aspx" Target="main" Text="Send a message" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/ExternIPManager.aspx" Target="main" Text="External address" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/AdminTools.aspx" Target="main" Text="Admin password" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/About.aspx" Target="main" Text="About" /><br />
    <asp:HyperLink runat="server" NavigateUrl="~/ClientGuide.aspx" Target="main" Text="Client guide" /><br />
  </form>
</body>
</html>
