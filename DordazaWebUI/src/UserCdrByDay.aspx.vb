' On first load only, the year, month and day lists are set to today; postbacks keep the user's
' choice.
Partial Public Class UserCdrByDay
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            Me.ddYear.SelectedValue = CStr(Now.Year)
            Me.ddMonth.SelectedValue = CStr(Now.Month)
            Me.ddDay.SelectedValue = CStr(Now.Day)
        End If
    End Sub
End Class
