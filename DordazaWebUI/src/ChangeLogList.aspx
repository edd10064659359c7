<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.ChangeLogList" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize2" runat="server" Text="Charge log" /></h3>
  <asp:Localize ID="Localize3" runat="server" Text="User name: " /><asp:TextBox ID="txtUserName" runat="server" />
  <asp:RequiredFieldValidator ID="RequiredFieldValidator1" runat="server" ControlToValidate="txtUserName" ErrorMessage="Enter a user name." Text="*" />
  From <asp:DropDownList ID="ddYear" runat="server"><asp:ListItem>2030</asp:ListItem><asp:ListItem>2029</asp:ListItem><asp:ListItem>2028</asp:ListItem><asp:ListItem>2027</asp:ListItem><asp:ListItem>2026</asp:ListItem><asp:ListItem>2025</asp:ListItem><asp:ListItem>2024</asp:ListItem><asp:ListItem>2023</asp:ListItem><asp:ListItem>2022</asp:ListItem><asp:ListItem>2021</asp:ListItem><asp:ListItem>2020</asp:ListItem></asp:DropDownList>
  <asp:DropDownList ID="ddMonth" runat="server"><asp:ListItem>1</asp:ListItem><asp:ListItem>2</asp:ListItem><asp:ListItem>3</asp:ListItem><asp:ListItem>4</asp:ListItem><asp:ListItem>5</asp:ListItem><asp:ListItem>6</asp:ListItem><asp:ListItem>7</asp:ListItem><asp:ListItem>8</asp:ListItem><asp:ListItem>9</asp:ListItem><asp:ListItem>10</asp:ListItem><asp:ListItem>11</asp:ListItem><asp:ListItem>12</asp:ListItem></asp:DropDownList>
  <asp:DropDownList ID="ddDay" runat="server"><asp:ListItem>1</asp:ListItem><asp:ListItem>2</asp:ListItem><asp:ListItem>3</asp:ListItem><asp:ListItem>4</asp:ListItem><asp:ListItem>5</asp:ListItem><asp:ListItem>6</asp:ListItem><asp:ListItem>7</asp:ListItem><asp:ListItem>8</asp:ListItem><asp:ListItem>9</asp:ListItem><asp:ListItem>10</asp:ListItem><asp:ListItem>11</asp:ListItem><asp:ListItem>12</asp:ListItem><asp:ListItem>13</asp:ListItem><asp:ListItem>14</asp:ListItem><asp:ListItem>15</asp:ListItem><asp:ListItem>16</asp:ListItem><asp:ListItem>17</asp:ListItem><asp:ListItem>18</asp:ListItem><asp:ListItem>19</asp:ListItem><asp:ListItem>20</asp:ListItem><asp:ListItem>21</asp:ListItem><asp:ListItem>22</asp:ListItem><asp:ListItem>23</asp:ListItem><asp:ListItem>24</asp:ListItem><asp:ListItem>25</asp:ListItem><asp:ListItem>26</asp:ListItem><asp:ListItem>27</asp:ListItem><asp:ListItem>28</asp:ListItem><asp:ListItem>29</asp:ListItem><asp:ListItem>30</asp:ListItem><asp:ListItem>31</asp:ListItem></asp:DropDownList>
  <asp:Button ID="Button7" runat="server" Text="Show" />
  <asp:Label ID="lblMessage" runat="server" />
  <asp:GridView ID="GridView1" runat="server" DataSourceID="ObjectDataSource1" AutoGenerateColumns="false">
    <Columns>
      <asp:BoundField DataField="CreateDateTime" HeaderText="Time" />
      <asp:BoundField DataField="OperateType" HeaderText="Type" />
      <asp:BoundField DataField="Amount" HeaderText="Amount" />
      <asp:BoundField DataField="OperateUser" HeaderText="User" />
    </Columns>
  </asp:GridView>
  <asp:Label ID="Label1" runat="server" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.WebSite.Client.SipUserManager" SelectMethod="GetChangeLog">
    <SelectParameters>
      <asp:ControlParameter Name="userName" ControlID="txtUserName" PropertyName="Text" Type="String" />
      <asp:Parameter Name="startDate" Type="DateTime" />
      <asp:Parameter Name="endDate" Type="DateTime" />
    </SelectParameters>
  </asp:ObjectDataSource>
</asp:Content>
