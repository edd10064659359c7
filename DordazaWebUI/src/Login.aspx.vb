' Checks the typed user name and password with FormsAuthentication.Authenticate. On success it
' issues a non-persistent auth cookie and redirects back to the requested page. On failure it
' shows a localized error. Each load first sends the browser to the license entry page when
' ProvisoInfoSystem reports the system is not activated.
Imports System.Web.Security
Imports Dordaza.Sip.Common
Imports Dordaza.Sip.SystemFrameworks

Partial Public Class Login
    Inherits System.Web.UI.Page

    Protected Sub LoginButton_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles LoginButton.Click
        Dim userName As String = Me.userName.Text.Trim
        ' Both fields are trimmed, so leading or trailing spaces in a password are dropped before
        ' the check.
        Dim userPassword As String = Me.Password.Text.Trim

        Dim authenticated As Boolean = FormsAuthentication.Authenticate(userName, userPassword)
        If authenticated = True Then
            FormsAuthentication.RedirectFromLoginPage(userName, False)
        Else
            errorMessage.Text = GetLocalResourceObject("errorMessageResource1.ErrorMessage")
        End If
    End Sub

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim proviso As ProvisoInfoSystem = New ProvisoInfoSystem
        Try
            If Not proviso.IsActived Then
                Response.Redirect("License/InputLicense.aspx")
            End If
        Catch ex As Exception
            ' An exception from the activation check is only logged, and the login form is still
            ' rendered.
            Log.LogError(ex)
        End Try

    End Sub
End Class
