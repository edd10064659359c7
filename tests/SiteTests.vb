Imports System.Net
Imports Dordaza.WebSite.Client
Imports Xunit

''' <summary>
''' The admin site over HTTP against the SIP server stand-in: sign-in and licence, frame pages,
''' service status, general data, users and the bank.
''' </summary>
Public Class SiteTests
    Implements IClassFixture(Of SiteFixture)

    ''' <summary>
    ''' The content placeholder's posted-name prefix, so that P &amp; "Button1" names a control
    ''' inside the master page's main content.
    ''' </summary>
    Private Const P As String = SiteClient.Content

    ''' <summary>
    ''' The fixture is taken only so the site runs once for the whole class; nothing from it is
    ''' kept.
    ''' </summary>
    Public Sub New(ByVal fixture As SiteFixture)
    End Sub

    ''' <summary>
    ''' Arguments are read as name, value, name, value. An odd count throws on the last index, and a
    ''' repeated name keeps its later value.
    ''' </summary>
    Private Shared Function Fields(ParamArray pairs As String()) As Dictionary(Of String, String)
        Dim ret As New Dictionary(Of String, String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            ret(pairs(i)) = pairs(i + 1)
        Next
        Return ret
    End Function

    <Fact>
    Public Sub LoginSendsToTheLicenceWhileItIsRefused()
        ' An anonymous browser. While the licence is refused, the login page and a protected page
        ' are both expected to redirect instead of rendering.
        Dim browser As New SiteClient()
        browser.Get("Login.aspx")
        Assert.Equal(HttpStatusCode.Redirect, browser.Status)
        Assert.Equal("/License/InputLicense.aspx", browser.Location)

        browser.Get("UserList.aspx")
        Assert.Equal(HttpStatusCode.Redirect, browser.Status)
    End Sub

    <Fact>
    Public Sub LicencePagesShowTheRefusal()
        Dim browser As New SiteClient()
        browser.Get("License/InputLicense.aspx")
        ' Each licence step posts its form and expects a redirect to the next page. That page is
        ' then fetched with Get, because SiteClient never follows redirects.
        browser.Post(Fields(P & "txtproductId", "PRODUCT-1", P & "Button1", "Next"))
        Assert.Equal("/License/gate.aspx", browser.Location)
        browser.Get("License/gate.aspx")
        browser.Post(Fields(P & "Button1", "Activate"))
        ' Text looks up an element by its rendered client id, which uses underscores where the
        ' posted names use dollar signs.
        Assert.Equal("Activation failed.", browser.Text("ctl00_mainContent_lblMessage"))

        browser.Get("License/RegisterActive.aspx")
        browser.Post(Fields(P & "txtUserName", "Carol", P & "txtEmail", "carol@example.com", P & "Button1", "Next"))
        Assert.Equal("/License/RegisterGate.aspx", browser.Location)
        browser.Get("License/RegisterGate.aspx")
        browser.Post(Fields(P & "Button1", "Activate"))
        Assert.Equal("Registration and activation failed.", browser.Text("ctl00_mainContent_lblMessage"))

        browser.Get("License/OffLineActive.aspx")
        ' Value returns Nothing when no input has this id. An empty string therefore means the
        ' input exists with an empty or missing value.
        Assert.Equal("", browser.Value("ctl00_mainContent_lblRequest"))
        browser.Post(Fields(P & "txtActiveCode", "CODE", P & "Button1", "Activate"))
        Assert.Equal("激活失败", browser.Text("ctl00_mainContent_lblMessage"))
    End Sub

    <Fact>
    Public Sub FramePagesOpen()
        ' SignedIn carries a forms ticket made outside the site, so these pages open without
        ' passing through the refused login.
        Dim browser As SiteClient = SiteClient.SignedIn()
        Assert.Contains("<frame name=""main"" src=""Main.aspx"" />", browser.Get("Default.aspx"))
        Assert.Contains("Logout.aspx", browser.Get("Top.aspx"))
        Assert.Contains("ServiceStatus.aspx", browser.Get("TaskMenu.aspx"))
        Assert.Contains("Welcome", browser.Get("Main.aspx"))
        Assert.Contains("value=""Service status""", browser.Get("Navigation.aspx"))
        Assert.Contains("SIP Server Administration", browser.Get("About.aspx"))
        Assert.Contains("Setting up a SIP client", browser.Get("ClientGuide.aspx"))
        Assert.Contains("WebForm1", browser.Get("WebForm1.aspx"))
        Assert.Contains("name=""LoginButton""", browser.Get("TestLogin.aspx"))
        browser.Get("copyRight.aspx")
        Assert.Equal("Version 1.0", browser.Text("CopyRightUserControl1_lblSoftwareEdition"))
        ' Logout is expected to answer with a redirect to the root default page rather than render
        ' a page.
        browser.Get("Logout.aspx")
        Assert.Equal("/default.aspx", browser.Location)
    End Sub

    <Fact>
    Public Sub ServiceStatusStopsAndStartsListening()
        Dim browser As SiteClient = SiteClient.SignedIn()
        browser.Get("ServiceStatus.aspx")
        Assert.Equal("Running", browser.Text("ctl00_mainContent_lblServiceStatus"))
        ' Post sends the page's hidden fields back, so Stop acts on the page just loaded. After
        ' stopping, the run time is expected to read all zeros.
        browser.Post(Fields(P & "StopButton", "Stop"))
        Assert.Equal("Stopped", browser.Text("ctl00_mainContent_lblServiceStatus"))
        Assert.Equal("0 days 0 hours 0 minutes 0 seconds", browser.Text("ctl00_mainContent_lblRunTime"))
        browser.Post(Fields(P & "StartButton", "Start"))
        Assert.Equal("Running", browser.Text("ctl00_mainContent_lblServiceStatus"))
    End Sub

    <Fact>
    Public Sub GeneralDataIsSaved()
        Dim browser As SiteClient = SiteClient.SignedIn()
        browser.Get("General.aspx")
        ' Only the named field and the button are overridden; every other field goes back as
        ' loaded. Reading through the Generic client then shows the changed value saved and the
        ' untouched domain kept.
        browser.Post(Fields(P & "FormView1$txtmaxForward", "42", P & "FormView1$UpdateButton", "Save"))
        Assert.Equal("更新成功！", browser.Text("ctl00_mainContent_lblMessage"))
        Assert.Equal(42, New Generic().GetData().maxForward)
        Assert.Equal("127.0.0.1", New Generic().GetData().domain)
        ' A port that does not parse as a number is expected to show the parse exception's message
        ' on the page, not to fail the request.
        browser.Post(Fields(P & "FormView1$txtport", "abc", P & "FormView1$UpdateButton", "Save"))
        Assert.Equal("错误:Input string was not in a correct format.", browser.Text("ctl00_mainContent_lblMessage"))
    End Sub

    <Fact>
    Public Sub UsersAreEditedAndDeletedWhileTheLicenceRefusesAdding()
        Dim browser As SiteClient = SiteClient.SignedIn()
        ' The user with id 1001 is expected to exist before the test makes any change, with a
        ' balance shown as 10.
        browser.Get("UserDetail.aspx?UserId=1001")
        Assert.Equal("alice", browser.Value("ctl00_mainContent_FormView1_txtUserName"))
        Assert.Equal("10", browser.Text("ctl00_mainContent_FormView1_lblBalance"))
        browser.Get("UserDetail.aspx?Mode=Insert")
        ' Adding one user and batch-adding two are both expected to be refused by the licence
        ' limit. The first batch name must not exist afterwards.
        browser.Post(Fields(P & "FormView1$txtUserName", "ivan", P & "FormView1$txtPassword", "ivan-pw", P & "FormView1$InsertButton", "Add"))
        Assert.Equal("Error: 已超过最大用户数.", browser.Text("ctl00_mainContent_lblResult"))
        browser.Get("BatchAddUser.aspx")
        browser.Post(Fields(P & "txtUserName", "2000", P & "txtPassword", "pw", P & "txtAddUserNumber", "2", P & "Button8", "Add"))
        Assert.Equal("已超过最大用户数.", browser.Text("ctl00_mainContent_lblMessage"))
        Assert.Null(SipUserManager.GetUser("2000"))

        ' A user created directly through the client library must show in the site's list, so the
        ' site and the test must reach the same server.
        Dim judy As SipUser = SipUser.Create("judy", "judy-pw")
        Assert.Contains(">judy</a>", browser.Get("UserList.aspx"))
        browser.Get("UserDetail.aspx?UserId=" & judy.Id.Id)
        Assert.Equal("judy", browser.Value("ctl00_mainContent_FormView1_txtUserName"))
        ' The form keeps the loaded name and other fields and changes only the password and the
        ' unconditional forward. Both changes are then checked through the manager, not the page.
        browser.Post(Fields(P & "FormView1$txtPassword", "judy-new", P & "FormView1$txtTermlessForwardUri", "sip:kim@127.0.0.1", P & "FormView1$UpdateButton", "Save"))
        Assert.Equal("User saved.", browser.Text("ctl00_mainContent_lblResult"))
        Dim saved As SipUserData = SipUserManager.GetUser("judy")
        Assert.Equal("judy-new", saved.Password)
        Assert.Equal("sip:kim@127.0.0.1", saved.TermlessForwardUri)

        browser.Get("UserList.aspx")
        ' The grid's Delete argument is a row index. The test takes that index from GetUsers, so
        ' it assumes the grid lists users in the same order; otherwise another row would be
        ' deleted.
        Dim row As Integer = SipUserManager.GetUsers().FindIndex(Function(u) u.UserName = "judy")
        browser.Post(Fields("__EVENTTARGET", P & "GridView1", "__EVENTARGUMENT", "Delete$" & row))
        Assert.DoesNotContain(">judy</a>", browser.Html)
        Assert.Null(SipUserManager.GetUser("judy"))
    End Sub

    <Fact>
    Public Sub BankCreditTopsUpAndTheChangeLogListsIt()
        Dim browser As SiteClient = SiteClient.SignedIn()
        ' The new user is expected to start at zero, as the old-balance label then confirms.
        SipUser.Create("lena", "lena-pw")
        browser.Get("BankCredit.aspx")
        ' An unknown name gives a message and credits nothing. A credit of 25.5 moves the balance
        ' from 0 to 25.5, and a credit of 200000 is expected to leave it at 25.5.
        browser.Post(Fields(P & "txtUserName", "nobody", P & "txtAmount", "5", P & "CreditButton", "Credit"))
        Assert.Equal("nobody,no such user.", browser.Text("ctl00_mainContent_lblMessage"))
        browser.Post(Fields(P & "txtUserName", "lena", P & "txtAmount", "25.5", P & "CreditButton", "Credit"))
        Assert.Equal("Credited.", browser.Text("ctl00_mainContent_lblMessage"))
        Assert.Equal("0", browser.Text("ctl00_mainContent_lblOldBalance"))
        Assert.Equal("25.5", browser.Text("ctl00_mainContent_lblNewBalance"))
        browser.Post(Fields(P & "txtUserName", "lena", P & "txtAmount", "200000", P & "CreditButton", "Credit"))
        Assert.Equal(25.5D, SipUserManager.GetUser("lena").Balance)

        browser.Get("ChangeLogList.aspx")
        Dim day As Date = Date.Today
        ' The change log is filtered on today, the day of the credit, so the 25.5 row appears. A
        ' later year with no credits must still answer OK and list nothing for this user.
        browser.Post(Fields(P & "txtUserName", "lena", P & "ddYear", CStr(day.Year), P & "ddMonth", CStr(day.Month), P & "ddDay", CStr(day.Day), P & "Button7", "Show"))
        Assert.Contains("<td>25.5</td>", browser.Html)
        Assert.Contains("<td>lena</td>", browser.Html)
        browser.Post(Fields(P & "txtUserName", "lena", P & "ddYear", "2027", P & "ddMonth", "1", P & "ddDay", "1", P & "Button7", "Show"))
        Assert.Equal(HttpStatusCode.OK, browser.Status)
        Assert.DoesNotContain("<td>lena</td>", browser.Html)
    End Sub

    ''' <summary>
    ''' A grid's command link (Edit$0, Update$0, Delete$0...), as its postback sends it.
    ''' </summary>
    Private Shared Sub GridCommand(ByVal browser As SiteClient, ByVal grid As String, ByVal command As String)
        ' The target is the grid's posted name and the argument a command with a row index, as in
        ' Edit$0. The current page's form fields are posted with it.
        browser.Post(Fields("__EVENTTARGET", grid, "__EVENTARGUMENT", command))
    End Sub

    <Fact>
    Public Sub RatesAreAddedListedEditedAndDeleted()
        Dim browser As SiteClient = SiteClient.SignedIn()
        browser.Get("AddPstnRate.aspx")
        ' A unit price that is not a number is expected to fail with the error message. The same
        ' post with a numeric price then saves.
        browser.Post(Fields(P & "FormView1$txtPrefix", "0044", P & "FormView1$txtLocation", "UK", P & "FormView1$txtUnitPrice", "cheap", P & "FormView1$txtUnit", "60", P & "FormView1$InsertButton", "Add"))
        Assert.StartsWith("An error occurred.", browser.Text("ctl00_mainContent_lblMessage"))
        browser.Post(Fields(P & "FormView1$txtPrefix", "0044", P & "FormView1$txtLocation", "UK", P & "FormView1$txtUnitPrice", "0.3", P & "FormView1$txtUnit", "60", P & "FormView1$InsertButton", "Add"))
        Assert.Equal("Saved successfully.", browser.Text("ctl00_mainContent_lblMessage"))
        Assert.Contains("<td>0044</td>", browser.Get("PstnRateList.aspx"))
        ' Edit$0 assumes the new rate is the first grid row. In edit mode, InputNamed finds the
        ' text box by its current value, which must appear before its name attribute in the tag.
        ' The Update link is then posted with that box replaced.
        GridCommand(browser, P & "GridView1", "Edit$0")
        browser.ClickLink("Update", Fields(browser.InputNamed("UK"), "United Kingdom"))
        Assert.Contains("<td>United Kingdom</td>", browser.Get("PstnRateList.aspx"))
        GridCommand(browser, P & "GridView1", "Delete$0")
        Assert.DoesNotContain("0044", browser.Get("PstnRateList.aspx"))
    End Sub

    <Fact>
    Public Sub RoutesAndIncomingDomainsAreAddedEditedAndDeleted()
        Dim browser As SiteClient = SiteClient.SignedIn()
        browser.Get("AddOutBoundDomain.aspx")
        ' The same add, edit and delete round trip for an outbound route, with the row found by
        ' its server value.
        browser.Post(Fields(P & "FormView1$txtMatch", "^00", P & "FormView1$txtRequestLine", "sip:$1@gw", P & "FormView1$txtServer", "sip:gw.example", P & "FormView1$InsertButton", "Add"))
        Assert.Equal("Saved successfully.", browser.Text("ctl00_mainContent_lblMessage"))
        browser.Get("Routing.aspx")
        GridCommand(browser, P & "GridView1", "Edit$0")
        browser.ClickLink("Update", Fields(browser.InputNamed("sip:gw.example"), "sip:gw2.example"))
        Assert.Contains("<td>sip:gw2.example</td>", browser.Get("Routing.aspx"))
        GridCommand(browser, P & "GridView1", "Delete$0")
        Assert.DoesNotContain("gw2.example", browser.Get("Routing.aspx"))

        browser.Get("AddIncomingDomain.aspx")
        ' The round trip again for an incoming domain, with the row found by its server domain;
        ' deleting it must also remove its user name from the page.
        browser.Post(Fields(P & "FormView1$txtUserName", "trunk1", P & "FormView1$txtServerDomain", "carrier.example", P & "FormView1$InsertButton", "Add"))
        Assert.Equal("Saved successfully.", browser.Text("ctl00_mainContent_lblMessage"))
        browser.Get("incomingdomain.aspx")
        GridCommand(browser, P & "GridView1", "Edit$0")
        browser.ClickLink("Update", Fields(browser.InputNamed("carrier.example"), "carrier2.example"))
        Assert.Contains("<td>carrier2.example</td>", browser.Get("incomingdomain.aspx"))
        GridCommand(browser, P & "GridView1", "Delete$0")
        Assert.DoesNotContain("trunk1", browser.Get("incomingdomain.aspx"))
    End Sub

    <Fact>
    Public Sub RegistrationsAndCallsAreListedAndACallIsDisconnected()
        Dim browser As SiteClient = SiteClient.SignedIn()
        browser.Get("OnlineUser.aspx")
        ' The registrations and the call with local key 7 are expected to be present before any
        ' change.
        Assert.Contains("<td>alice</td>", browser.Html)
        Assert.Contains("<td>carol</td>", browser.Html)
        browser.Get("DialogDetail.aspx?LocalKey=7")
        Assert.Equal("alice", browser.Text("ctl00_mainContent_FormView1_lblCallerId"))
        browser.Get("OnlineDialog.aspx")
        Assert.Contains(">call-7@127.0.0.1</a>", browser.Html)
        ' ClickLink uses the first Disconnect link on the page, so this call is assumed to be the
        ' only one listed.
        browser.ClickLink("Disconnect")
        Assert.DoesNotContain("call-7@127.0.0.1", browser.Get("OnlineDialog.aspx"))
    End Sub

    ''' <summary>
    ''' Counts rows whose first cell is a td right after a bare tr. A header row of th cells, or a
    ''' tr with attributes, is not counted.
    ''' </summary>
    Private Shared Function Rows(ByVal html As String) As Integer
        Return System.Text.RegularExpressions.Regex.Matches(html, "<tr>\s*<td>").Count
    End Function

    <Fact>
    Public Sub CallRecordsAreShownByDayMonthAndUser()
        Dim browser As SiteClient = SiteClient.SignedIn()
        browser.Get("UserCdrByDay.aspx")
        ' Expected counts for the chosen period: two calls on the day, three in the month, two of
        ' those for the user in the month, and one on the other day.
        browser.Post(Fields(P & "ddYear", "2026", P & "ddMonth", "11", P & "ddDay", "3", P & "Button7", "Show"))
        Assert.Equal(2, Rows(browser.Html))
        browser.Get("UserCdrByMonth.aspx")
        browser.Post(Fields(P & "ddYear", "2026", P & "ddMonth", "11", P & "Button7", "Show"))
        Assert.Equal(3, Rows(browser.Html))
        browser.Get("UserCdrByMonthAndUsername.aspx")
        browser.Post(Fields(P & "ddCallingType", "0", P & "txtUserName", "alice", P & "ddYear", "2026", P & "ddMonth", "11", P & "Button7", "Show"))
        Assert.Equal(2, Rows(browser.Html))
        browser.Get("UserCdrByDayAndUserName.aspx")
        browser.Post(Fields(P & "ddCallingType", "0", P & "txtUserName", "alice", P & "ddYear", "2026", P & "ddMonth", "11", P & "ddDay", "20", P & "Button7", "Show"))
        Assert.Contains("<td>0105551234</td>", browser.Html)
        Assert.Equal(1, Rows(browser.Html))
        Assert.Contains("<td>0105551234</td>", browser.Get("CdrList.aspx"))

        browser.Get("UserCallDetailSeach.aspx")
        browser.Post(Fields(P & "txtUserName", "nobody", P & "btnSearchDetail", "Search"))
        Assert.Equal("错误:该用户名不存在", browser.Text("ctl00_mainContent_lblMessage"))
        browser.Post(Fields(P & "txtUserName", "alice", P & "btnSearchDetail", "Search"))
        ' The search redirects to the display page with the user's id. The stop time is the first
        ' day of the next month, written with Date.ToString in the current culture, and the test
        ' rebuilds that string the same way.
        Assert.StartsWith("UserCallDetailDisplay.aspx?UserId=1001&", browser.Location)
        Assert.EndsWith("&stopTime=" & New Date(Now.Year, Now.Month, 1).AddMonths(1).ToString(), Uri.UnescapeDataString(browser.Location))
        browser.Get("UserCallDetailDisplay.aspx?UserId=1001&startTime=" & Uri.EscapeDataString(New Date(2026, 11, 1).ToString()) & "&stopTime=" & Uri.EscapeDataString(New Date(2026, 12, 1).ToString()))
        Assert.Equal(3, Rows(browser.Html))
    End Sub

    <Fact>
    Public Sub DeleteCdrRemovesTheRecordsBeforeTheDay()
        Dim browser As SiteClient = SiteClient.SignedIn()
        Dim group As SipUserGroup = SipUserGroup.GetUserGroupByPublic()
        Dim details As New UserCallDetails()
        ' Exactly one record is expected before the cut-off day. Deleting everything before that
        ' day must empty that range and keep the three later records.
        Assert.Single(details.GetUserGroupCdr(group.Id, New Date(2025, 1, 1), New Date(2026, 1, 1)))
        browser.Get("DeleteCDR.aspx")
        browser.Post(Fields(P & "ddYear", "2026", P & "ddMonth", "1", P & "ddDay", "1", P & "Button7", "Delete"))
        Assert.Equal("操作成功!", browser.Text("ctl00_mainContent_lblMessage"))
        Assert.Empty(details.GetUserGroupCdr(group.Id, New Date(2025, 1, 1), New Date(2026, 1, 1)))
        Assert.Equal(3, details.GetUserGroupCdr(group.Id, New Date(2026, 1, 1), New Date(2027, 1, 1)).Count)
    End Sub

    <Fact>
    Public Sub MessagesAreSentToOneUserAndToAll()
        Dim browser As SiteClient = SiteClient.SignedIn()
        browser.Get("MessageTest.aspx")
        ' This page's controls are posted without P, so they do not sit in the master's content
        ' placeholder. The result label is expected to hold a 36-character id of hex digits and
        ' dashes.
        browser.Post(Fields("txtCallee", "alice", "txtMessageContent", "hi alice", "Button1", "Send to the user"))
        Assert.Matches("^[0-9a-f-]{36}$", browser.Text("lblMessage"))
        browser.Get("BoardMessageList.aspx")
        ' Calling type 0 with an empty callee is refused. Type 1 with no callee field is then
        ' accepted and sends to everyone.
        browser.Post(Fields(P & "ddCallingType", "0", P & "txtCaller", "admin", P & "txtCallee", "", P & "txtBoardMessage", "lost", P & "Button7", "Send"))
        Assert.Equal("错误： 被叫用户名不能为空", browser.Text("ctl00_mainContent_lblMessage"))
        browser.Post(Fields(P & "ddCallingType", "1", P & "txtCaller", "admin", P & "txtBoardMessage", "maintenance at ten", P & "Button7", "Send"))
        Assert.StartsWith("发送成功 : MsgId=", browser.Text("ctl00_mainContent_lblMessage"))
        Assert.Contains("<td>maintenance at ten</td>", browser.Get("BoardMessageList.aspx"))
        Assert.Contains("<td>hi alice</td>", browser.Html)
    End Sub

    <Fact>
    Public Sub EachExternalAddressModeIsSavedAndShownAgain()
        Dim browser As SiteClient = SiteClient.SignedIn()
        browser.Get("ExternIPManager.aspx")
        ' Posting the drop-down as the event target switches the page to that mode's panel. The
        ' next post then uses that panel's own Save button.
        browser.Post(Fields(P & "DropDownList1", "2", "__EVENTTARGET", P & "DropDownList1"))
        browser.Post(Fields(P & "txtStaticExternIPAddress", "203.0.113.9", P & "Button5", "Save"))
        Assert.Equal("保存成功", browser.Text("ctl00_mainContent_lblMessage"))
        browser.Get("ExternIPManager.aspx")
        Assert.Equal("203.0.113.9", browser.Value("ctl00_mainContent_txtStaticExternIPAddress"))

        browser.Post(Fields(P & "DropDownList1", "3", "__EVENTTARGET", P & "DropDownList1"))
        browser.Post(Fields(P & "txtUPnPRouteIPAddress", "192.0.2.1", P & "chkMediaPort", "on", P & "Button7", "Save"))
        browser.Get("ExternIPManager.aspx")
        Assert.Equal("192.0.2.1", browser.Value("ctl00_mainContent_txtUPnPRouteIPAddress"))
        Assert.Contains("checked", System.Text.RegularExpressions.Regex.Match(browser.Html, "<input[^>]*chkMediaPort[^>]*>").Value)

        browser.Post(Fields(P & "DropDownList1", "1", "__EVENTTARGET", P & "DropDownList1"))
        browser.Post(Fields(P & "txtCheckTime", "120", P & "Button11", "Save"))
        browser.Get("ExternIPManager.aspx")
        Assert.Equal("120", browser.Value("ctl00_mainContent_txtCheckTime"))

        browser.Post(Fields(P & "DropDownList1", "4", "__EVENTTARGET", P & "DropDownList1"))
        browser.Post(Fields(P & "Button9", "Save"))
        ' Saving mode 4 is expected to disable the service, as read back through the factory,
        ' while the page keeps 4 selected.
        Dim factory As New Dordaza.Sip.Common.ExternIPFactoryServiceSystemFactory()
        Assert.False(factory.GetInstance().Enable)
        browser.Get("ExternIPManager.aspx")
        Assert.Contains("<option selected=""selected"" value=""4"">", browser.Html)
        browser.Post(Fields(P & "DropDownList1", "2", "__EVENTTARGET", P & "DropDownList1"))
        browser.Post(Fields(P & "Button5", "Save"))
        browser.Get("ExternIPManager.aspx")
        Assert.Contains("<option selected=""selected"" value=""2"">", browser.Html)
        Assert.Equal("203.0.113.9", browser.Value("ctl00_mainContent_txtStaticExternIPAddress"))
        ' Reload is expected to drop the typed address and show the saved one again.
        browser.Post(Fields(P & "txtStaticExternIPAddress", "198.51.100.7", P & "Button6", "Reload"))
        Assert.Equal("203.0.113.9", browser.Value("ctl00_mainContent_txtStaticExternIPAddress"))
    End Sub

    <Fact>
    Public Sub AdminPasswordIsChangedAndAWrongOldOneRefused()
        ' The password save rewrites the site's web.config. Its bytes are kept and written back in
        ' Finally, even when an assertion fails.
        Dim webConfig As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "DordazaWebUI", "src", "web.config"))
        Dim original As Byte() = IO.File.ReadAllBytes(webConfig)
        Try
            Dim browser As SiteClient = SiteClient.SignedIn()
            browser.Get("AdminTools.aspx")
            browser.Post(Fields(P & "txtOldPassword", "wrong", P & "txtNewPassword", "admin2", P & "txtConfirmPassword", "admin2", P & "SaveButton", "Save"))
            Assert.Equal("The old password is wrong.", browser.Text("ctl00_mainContent_lblMessage"))
            browser.Post(Fields(P & "txtOldPassword", "admin", P & "txtNewPassword", "admin2", P & "txtConfirmPassword", "admin2", P & "SaveButton", "Save"))
            Assert.Equal("Saved successfully.", browser.Text("ctl00_mainContent_lblMessage"))
            ' The new password is expected to be stored as this fixed hex digest. The file's text
            ' is upper-cased before comparing.
            Assert.Contains("315F166C5ACA63A157F7D41007675CB44A948B33", IO.File.ReadAllText(webConfig).ToUpper())
        Finally
            IO.File.WriteAllBytes(webConfig, original)
        End Try
    End Sub

    <Fact>
    Public Sub SampleTableRowIsInsertedAndDeleted()
        Dim browser As SiteClient = SiteClient.SignedIn()
        browser.Get("ch12_TIO_1201_EnableInsertionInDataSourceControl.aspx")
        ' New switches the grid to insert mode. The first two text inputs, in page order, are
        ' taken as the name and the price.
        browser.ClickLink("New")
        Dim inputs As String() = browser.TextInputs()
        browser.ClickLink("Insert", Fields(inputs(0), "Conference bridge", inputs(1), "12.5"))
        Assert.Contains("<td>Conference bridge</td>", browser.Get("TestDB.aspx"))
        browser.Get("ch11_TIO_1106_DeleteRecord_1.aspx")
        ' Rows counts data rows, so one less is the index of the last row, where the new record is
        ' expected. This page's grid is posted without P.
        Dim row As Integer = Rows(browser.Html) - 1
        GridCommand(browser, "GridView1", "Delete$" & row)
        Assert.DoesNotContain("Conference bridge", browser.Get("TestDB.aspx"))
    End Sub
End Class
