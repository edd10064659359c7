' Deletes CDR data by a date picked in three lists, which are set to today on first load only.
' Button7 builds the date, calls Cdr.DeleteCDR and shows a success text or the full exception
' text. An impossible date such as 2/30 throws in the Date constructor and is shown the same way.
Partial Public Class DeleteCDR
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            ddYear.SelectedValue = Now.Year
            ddMonth.SelectedValue = Now.Month
            ddDay.SelectedValue = Now.Day
        End If

    End Sub

    Protected Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            Dim cdr As New Web.Client.ObjectSource.Cdr
            Dim dt As Date = New Date(ddYear.SelectedValue, ddMonth.SelectedValue, ddDay.SelectedValue)
            cdr.DeleteCDR(dt)
            lblMessage.Text = "操作成功!"
        Catch ex As Exception
            lblMessage.Text = ex.ToString
        End Try
    End Sub
End Class
