' Preselects the current year and month in the dropdowns on the first request only, leaving later
' postback selections untouched.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Dordaza.Sip.SystemFrameworks

Partial Class UserCdrByMonthAndUsername
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If IsPostBack = False Then
            ddYear.SelectedValue = Now.Year
            ddMonth.SelectedValue = Now.Month
        End If
    End Sub

End Class
