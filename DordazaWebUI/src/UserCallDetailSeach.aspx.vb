' Looks up a user by name and redirects to the call detail display with that user's id and a month
' time range.
Imports Dordaza.Sip.Common
Imports Dordaza.WebSite.Client
Imports Service = Dordaza.WebSite.Client.Service

Partial Public Class UserCallDetailSeach
    Inherits System.Web.UI.Page

    Protected Sub btnSearchDetail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchDetail.Click
        Dim user As SipUser = SipUser.GetUser(Me.txtUserName.Text)
        If user Is Nothing Then
            Me.lblMessage.Text = "错误:该用户名不存在"
            Return
        End If
        Dim userId As Identify = user.Id
        Dim fromTime As DateTime
        Dim toTime As DateTime
        ' For last month in March this gives February 1 00:00 up to March 1 00:00; if neither
        ' button is checked both times keep DateTime.MinValue.
        If RadioButtonForeMonth.Checked Then
            fromTime = New DateTime(Now.Year, Now.Month, 1, 0, 0, 0).AddMonths(-1)
            toTime = New DateTime(Now.Year, Now.Month, 1, 0, 0, 0)
        End If
        If RadioButtonCurrentMonth.Checked Then
            fromTime = New DateTime(Now.Year, Now.Month, 1, 0, 0, 0)
            ' toTime is midnight at the start of the next month; in March this gives April 1 00:00.
            toTime = New DateTime(Now.Year, Now.Month, 1, 0, 0, 0).AddMonths(1)
        End If
        ' The times are written with String.Format's default formatting for the current culture.
        Dim url As String = String.Format("UserCallDetailDisplay.aspx?UserId={0}&startTime={1}&stopTime={2}", userId, fromTime, toTime)
        Response.Redirect(url)
    End Sub

End Class
