Imports System.Net
Imports Dordaza.WebSite.Client
Imports Xunit

''' <summary>
''' The admin site over HTTP against the SIP server stand-in: sign-in and licence, frame pages,
''' service status, general data, users and the bank.
''' </summary>
Public Class SiteTests
    Implements IClassFixture(Of SiteFixture)

    Private Const P As String = SiteClient.Content

    Public Sub New(ByVal fixture As SiteFixture)
    End Sub

    Private Shared Function Fields(ParamArray pairs As String()) As Dictionary(Of String, String)
        Dim ret As New Dictionary(Of String, String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            ret(pairs(i)) = pairs(i + 1)
        Next
        Return ret
    End Function

    <Fact>
    Public Sub LoginSendsToTheLicenceWhileItIsRefused()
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
        browser.Post(Fields(P & "txtproductId", "PRODUCT-1", P & "Button1", "Next"))
        Assert.Equal("/License/gate.aspx", browser.Location)
        browser.Get("License/gate.aspx")
        browser.Post(Fields(P & "Button1", "Activate"))
        Assert.Equal("Activation failed.", browser.Text("ctl00_mainContent_lblMessage"))

        browser.Get("License/RegisterActive.aspx")
        browser.Post(Fields(P & "txtUserName", "Carol", P & "txtEmail", "carol@example.com", P & "Button1", "Next"))
        Assert.Equal("/License/RegisterGate.aspx", browser.Location)
        browser.Get("License/RegisterGate.aspx")
        browser.Post(Fields(P & "Button1", "Activate"))
        Assert.Equal("Registration and activation failed.", browser.Text("ctl00_mainContent_lblMessage"))

        browser.Get("License/OffLineActive.aspx")
        Assert.Equal("", browser.Value("ctl00_mainContent_lblRequest"))
        browser.Post(Fields(P & "txtActiveCode", "CODE", P & "Button1", "Activate"))
        Assert.Equal("激活失败", browser.Text("ctl00_mainContent_lblMessage"))
    End Sub

    <Fact>
    Public Sub FramePagesOpen()
        Dim browser As SiteClient = SiteClient.SignedIn()
        Assert.Contains("<frame name=""main"" src=""Main.aspx"" />", browser.Get("Default.aspx"))
        Assert.Contains("Logout.aspx", browser.Get("Top.aspx"))
        Assert.Contains("ServiceStatus.aspx", browser.Get("TaskMenu.aspx"))
        Assert.Contains("Welcome", browser.Get("Main.aspx"))
        Assert.Contains("value=""Service status""", browser.Get("Navigation.aspx"))
        browser.Get("copyRight.aspx")
        Assert.Equal("Version 1.0", browser.Text("CopyRightUserControl1_lblSoftwareEdition"))
        browser.Get("Logout.aspx")
        Assert.Equal("/default.aspx", browser.Location)
    End Sub

    <Fact>
    Public Sub ServiceStatusStopsAndStartsListening()
        Dim browser As SiteClient = SiteClient.SignedIn()
        browser.Get("ServiceStatus.aspx")
        Assert.Equal("Running", browser.Text("ctl00_mainContent_lblServiceStatus"))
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
        browser.Post(Fields(P & "FormView1$txtmaxForward", "42", P & "FormView1$UpdateButton", "Save"))
        Assert.Equal("更新成功！", browser.Text("ctl00_mainContent_lblMessage"))
        Assert.Equal(42, New Generic().GetData().maxForward)
        Assert.Equal("127.0.0.1", New Generic().GetData().domain)
    End Sub

    <Fact>
    Public Sub UsersAreEditedAndDeletedWhileTheLicenceRefusesAdding()
        Dim browser As SiteClient = SiteClient.SignedIn()
        browser.Get("UserDetail.aspx?Mode=Insert")
        browser.Post(Fields(P & "FormView1$txtUserName", "ivan", P & "FormView1$txtPassword", "ivan-pw", P & "FormView1$InsertButton", "Add"))
        Assert.Equal("Error: 已超过最大用户数.", browser.Text("ctl00_mainContent_lblResult"))
        browser.Get("BatchAddUser.aspx")
        browser.Post(Fields(P & "txtUserName", "2000", P & "txtPassword", "pw", P & "txtAddUserNumber", "2", P & "Button8", "Add"))
        Assert.Equal("已超过最大用户数.", browser.Text("ctl00_mainContent_lblMessage"))
        Assert.Null(SipUserManager.GetUser("2000"))

        Dim judy As SipUser = SipUser.Create("judy", "judy-pw")
        Assert.Contains(">judy</a>", browser.Get("UserList.aspx"))
        browser.Get("UserDetail.aspx?UserId=" & judy.Id.Id)
        Assert.Equal("judy", browser.Value("ctl00_mainContent_FormView1_txtUserName"))
        browser.Post(Fields(P & "FormView1$txtPassword", "judy-new", P & "FormView1$txtTermlessForwardUri", "sip:kim@127.0.0.1", P & "FormView1$UpdateButton", "Save"))
        Assert.Equal("User saved.", browser.Text("ctl00_mainContent_lblResult"))
        Dim saved As SipUserData = SipUserManager.GetUser("judy")
        Assert.Equal("judy-new", saved.Password)
        Assert.Equal("sip:kim@127.0.0.1", saved.TermlessForwardUri)

        browser.Get("UserList.aspx")
        Dim row As Integer = SipUserManager.GetUsers().FindIndex(Function(u) u.UserName = "judy")
        browser.Post(Fields("__EVENTTARGET", P & "GridView1", "__EVENTARGUMENT", "Delete$" & row))
        Assert.DoesNotContain(">judy</a>", browser.Html)
        Assert.Null(SipUserManager.GetUser("judy"))
    End Sub

    <Fact>
    Public Sub BankCreditTopsUpAndTheChangeLogListsIt()
        Dim browser As SiteClient = SiteClient.SignedIn()
        SipUser.Create("lena", "lena-pw")
        browser.Get("BankCredit.aspx")
        browser.Post(Fields(P & "txtUserName", "nobody", P & "txtAmount", "5", P & "CreditButton", "Credit"))
        Assert.Equal("nobody,no such user.", browser.Text("ctl00_mainContent_lblMessage"))
        browser.Post(Fields(P & "txtUserName", "lena", P & "txtAmount", "25.5", P & "CreditButton", "Credit"))
        Assert.Equal("Credited.", browser.Text("ctl00_mainContent_lblMessage"))
        Assert.Equal("0", browser.Text("ctl00_mainContent_lblOldBalance"))
        Assert.Equal("25.5", browser.Text("ctl00_mainContent_lblNewBalance"))

        browser.Get("ChangeLogList.aspx")
        Dim day As Date = Date.Today
        browser.Post(Fields(P & "txtUserName", "lena", P & "ddYear", CStr(day.Year), P & "ddMonth", CStr(day.Month), P & "ddDay", CStr(day.Day), P & "Button7", "Show"))
        Assert.Contains("<td>25.5</td>", browser.Html)
        Assert.Contains("<td>lena</td>", browser.Html)
    End Sub
End Class
