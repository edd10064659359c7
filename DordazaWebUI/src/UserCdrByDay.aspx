<%@ Page Language="C#" MasterPageFile="~/MasterPage.Master" AutoEventWireup="false" Inherits="Dordaza.Web.UI.UserCdrByDay" %>
<asp:Content ContentPlaceHolderID="mainContent" runat="server">
  <h3><asp:Localize ID="Localize5" runat="server" Text="Call records by day" /></h3>
  <asp:Localize ID="Localize2" runat="server" Text="" /><asp:Localize ID="Localize3" runat="server" Text="" />
  <asp:Localize ID="Localize4" runat="server" Text="" />
  <asp:DropDownList ID="ddYear" runat="server"><asp:ListItem>2030</asp:ListItem><asp:ListItem>2029</asp:ListItem><asp:ListItem>2028</asp:ListItem><asp:ListItem>2027</asp:ListItem><asp:ListItem>2026</asp:ListItem><asp:ListItem>2025</asp:ListItem><asp:ListItem>2024</asp:ListItem><asp:ListItem>2023</asp:ListItem><asp:ListItem>2022</asp:ListItem><asp:ListItem>2021</asp:ListItem><asp:ListItem>2020</asp:ListItem></asp:DropDownList><asp:Localize ID="Localize1" runat="server" Text=" / " />
  <asp:DropDownList ID="ddMonth" runat="server"><asp:ListItem>1</asp:ListItem><asp:ListItem>2</asp:ListItem><asp:ListItem>3</asp:ListItem><asp:ListItem>4</asp:ListItem><asp:ListItem>5</asp:ListItem><asp:ListItem>6</asp:ListItem><asp:ListItem>7</asp:ListItem><asp:ListItem>8</asp:ListItem><asp:ListItem>9</asp:ListItem><asp:ListItem>10</asp:ListItem><asp:ListItem>11</asp:ListItem><asp:ListItem>12</asp:ListItem></asp:DropDownList><asp:Localize ID="Localize7" runat="server" Text=" / " />
  <asp:DropDownList ID="ddDay" runat="server"><asp:ListItem>1</asp:ListItem><asp:ListItem>2</asp:ListItem><asp:ListItem>3</asp:ListItem><asp:ListItem>4</asp:ListItem><asp:ListItem>5</asp:ListItem><asp:ListItem>6</asp:ListItem><asp:ListItem>7</asp:ListItem><asp:ListItem>8</asp:ListItem><asp:ListItem>9</asp:ListItem><asp:ListItem>10</asp:ListItem><asp:ListItem>11</asp:ListItem><asp:ListItem>12</asp:ListItem><asp:ListItem>13</asp:ListItem><asp:ListItem>14</asp:ListItem><asp:ListItem>15</asp:ListItem><asp:ListItem>16</asp:ListItem><asp:ListItem>17</asp:ListItem><asp:ListItem>18</asp:ListItem><asp:ListItem>19</asp:ListItem><asp:ListItem>20</asp:ListItem><asp:ListItem>21</asp:ListItem><asp:ListItem>22</asp:ListItem><asp:ListItem>23</asp:ListItem><asp:ListItem>24</asp:ListItem><asp:ListItem>25</asp:ListItem><asp:ListItem>26</asp:ListItem><asp:ListItem>27</asp:ListItem><asp:ListItem>28</asp:ListItem><asp:ListItem>29</asp:ListItem><asp:ListItem>30</asp:ListItem><asp:ListItem>31</asp:ListItem></asp:DropDownList>
  <asp:Button ID="Button7" runat="server" Text="Show" />
  <asp:Label ID="lblMessage" runat="server" />
  <asp:Localize ID="Localize6" runat="server" Text="" />
  <asp:GridView ID="GridView1" runat="server" DataSourceID="ObjectDataSource1" AutoGenerateColumns="false">
    <Columns>
      <asp:BoundField DataField="CallerId" HeaderText="Caller" />
      <asp:BoundField DataField="CalledId" HeaderText="Called" />
      <asp:BoundField DataField="AcctStartTime" HeaderText="Start" />
      <asp:BoundField DataField="AcctStopTime" HeaderText="Stop" />
      <asp:BoundField DataField="SessionTimes" HeaderText="Seconds" />
      <asp:BoundField DataField="Amount" HeaderText="Amount" />
    </Columns>
  </asp:GridView>
  <asp:Label ID="Label1" runat="server" />
  <asp:ObjectDataSource ID="ObjectDataSource1" runat="server" TypeName="Dordaza.Web.Client.ObjectSource.Cdr" SelectMethod="GetCdr">
    <SelectParameters>
        <asp:ControlParameter Name="year" ControlID="ddYear" PropertyName="SelectedValue" Type="Int32" />
        <asp:ControlParameter Name="month" ControlID="ddMonth" PropertyName="SelectedValue" Type="Int32" />
        <asp:ControlParameter Name="day" ControlID="ddDay" PropertyName="SelectedValue" Type="Int32" />
    </SelectParameters>
  </asp:ObjectDataSource>
</asp:Content>
