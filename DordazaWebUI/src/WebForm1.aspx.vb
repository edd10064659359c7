''' <summary>
''' A page whose load handler does nothing, so the page is rendered without changes.
''' </summary>
Public Class WebForm1
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
