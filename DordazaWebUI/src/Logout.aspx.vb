' Clears the forms authentication ticket on every load, then redirects the browser to
' default.aspx.
Imports System.Web.Security

Partial Public Class Logout
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FormsAuthentication.SignOut()
        Response.Redirect("default.aspx")
    End Sub

End Class
