Partial Public Class ChangeLogList
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request, postbacks included, so any setup here repeats.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
