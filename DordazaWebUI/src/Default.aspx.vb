''' <summary>
''' Default page class whose load handler is empty and adds nothing.
''' </summary>
Public Class _Default
    Inherits System.Web.UI.Page

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
