Partial Public Class ChangeLogList
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Runs on every request, postbacks included, so any setup here repeats.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' The log from the day chosen in the three lists until now. Mono binds the Nothing that
    ''' GetChangeLog returns for an unknown user as one empty row, so such a select is cancelled.
    ''' </summary>
    Protected Sub ObjectDataSource1_Selecting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.ObjectDataSourceSelectingEventArgs) Handles ObjectDataSource1.Selecting
        e.InputParameters("startDate") = New Date(CInt(ddYear.SelectedValue), CInt(ddMonth.SelectedValue), CInt(ddDay.SelectedValue))
        e.InputParameters("endDate") = Now
        e.Cancel = Dordaza.WebSite.Client.SipUser.GetUser(txtUserName.Text.Trim()) Is Nothing
    End Sub

    ''' <summary>
    ''' Lists the log again, so that a changed start date alone is queried too.
    ''' </summary>
    Protected Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        GridView1.DataBind()
    End Sub

End Class
