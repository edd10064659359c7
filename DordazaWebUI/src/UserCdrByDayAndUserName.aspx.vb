' On first load only, preselects today's year, month and day in the dropdowns, so postbacks keep
' the user's chosen date.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Dordaza.Sip.SystemFrameworks

Partial Class UserCdrByDayAndUserName
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If IsPostBack = False Then
            ddYear.SelectedValue = Now.Year
            ddMonth.SelectedValue = Now.Month
            ddDay.SelectedValue = Now.Day
        End If
    End Sub

End Class
