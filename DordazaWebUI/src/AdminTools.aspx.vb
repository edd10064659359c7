Imports System.Configuration
Imports System.Web.Configuration
Imports System.Web.Security
Imports System.Web
Imports System.Web.UI
Imports Dordaza.WebSite.Client
Imports System
Imports System.Web.UI.WebControls

Partial Public Class AdminTools
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' When the service reports it is unavailable, the request goes to NoRunService.aspx, and
        ' Server.Transfer ends the processing of this page.
        If Not Service.IsAvailable Then
            Server.Transfer("NoRunService.aspx", False)
        End If
        ' On first load only, the signed-in name is shown and both password boxes start empty.
        If Not IsPostBack Then
            lblUserName.Text = Me.User.Identity.Name
            txtNewPassword.Text = ""
            txtOldPassword.Text = ""
        End If
    End Sub

    Protected Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        'check password
        If FormsAuthentication.Authenticate(Me.User.Identity.Name, txtOldPassword.Text.Trim()) = True Then
            ' The old password must first match the configured credentials, and only then is the
            ' trimmed new password written; each failure shows its own local-resource message.
            If ChangePassword(Me.User.Identity.Name, txtNewPassword.Text.Trim) Then
                lblMessage.Text = Resources.Resource1.Succeed
            Else
                lblMessage.Text = CStr(GetLocalResourceObject("ChangPasswordFailt"))
            End If
        Else
            lblMessage.Text = CStr(GetLocalResourceObject("OldPasswordError"))
        End If
        ' The name label is refilled and both boxes are cleared after every attempt, whether it
        ' succeeded or not.
        lblUserName.Text = Me.User.Identity.Name
        txtNewPassword.Text = ""
        txtOldPassword.Text = ""
    End Sub

    ''' <summary>
    ''' Rewrites the user's entry in the forms credentials of the site's web.config. Returns False
    ''' for a null argument, a missing user list, an unknown user or a stored null password, and
    ''' True only after saving.
    ''' </summary>
    Private Function ChangePassword(ByVal name As String, ByVal newPassword As String) As Boolean
        If name IsNot Nothing AndAlso newPassword IsNot Nothing Then

            Dim config As System.Configuration.Configuration = WebConfigurationManager.OpenWebConfiguration("~")

            Dim section As AuthenticationSection = DirectCast(config.GetSection("system.web/authentication"), AuthenticationSection)
            Dim users As FormsAuthenticationUserCollection = section.Forms.Credentials.Users

            If users Is Nothing Then
                Return False
            End If

            ' The lookup uses the invariant lowercase name, so "Admin" finds the entry named
            ' "admin".
            Dim ou As FormsAuthenticationUser = users(name.ToLower(System.Globalization.CultureInfo.InvariantCulture))

            If ou Is Nothing Then
                Return False
            End If

            Dim oldPassword As String = ou.Password

            If oldPassword Is Nothing Then
                Return False
            End If

            Dim storedPassword As String = newPassword
            ' The new password is hashed to match the configured format, SHA1 or MD5; in any other
            ' format it is stored as typed.
            Select Case section.Forms.Credentials.PasswordFormat
                Case FormsAuthPasswordFormat.SHA1
                    storedPassword = FormsAuthentication.HashPasswordForStoringInConfigFile(newPassword, "SHA1")
                Case FormsAuthPasswordFormat.MD5
                    storedPassword = FormsAuthentication.HashPasswordForStoringInConfigFile(newPassword, "MD5")
            End Select

            Dim nu As New FormsAuthenticationUser(ou.Name, storedPassword)
            ' Set replaces the entry of that name, and nothing is kept until Save writes the file.
            users.Set(nu)
            config.Save()

            Return True
        End If

        Return False
    End Function

End Class
