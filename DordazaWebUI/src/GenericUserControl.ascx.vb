Imports Dordaza.Sip.Common
Public Class UserModules_GenericUserControl
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Returns the user that the client's AddUser gives back, not the one passed in.
    ''' </summary>
    Public Function Save(ByVal user As Dordaza.Sip.Common.User) As Dordaza.Sip.Common.User
        Dim s As New Dordaza.WebSite.Client.Users
        Save = s.AddUser(user)
    End Function

    ''' <summary>
    ''' Fills the user from the trimmed text boxes and always reports success.
    ''' </summary>
    Public Function Validate(ByVal user As Dordaza.Sip.Common.User) As Boolean

        Dim control As IWorkerProcessControl = WorkerProcessFactory.GetInstance
        Dim domainData As GenericData = control.GetGenericData()

        user.UserName = txtUserName.Text.Trim
        user.Password = txtPwd.Text.Trim
        ' The trimmed name, e.g. "alice", is joined with the worker process's domain to give
        ' "alice@" followed by that domain.
        user.AddressOfRecord = txtUserName.Text.Trim + "@" + domainData.domain
        Validate = True
    End Function

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Cleared only on first load, so values typed before a postback survive it.
        If Not Me.IsPostBack Then
            Me.txtPwd.Text = ""
            Me.txtUserName.Text = ""
        End If
    End Sub
End Class
