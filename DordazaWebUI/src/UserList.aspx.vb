' Lists users in a grid, sending the request to a fallback page when the service is unavailable
' and showing a localized error when a row delete fails.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Dordaza.Sip.SystemFrameworks

Partial Class UserList
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not WebSite.Client.Service.IsAvailable Then
            Server.Transfer("NoRunService.aspx", False)
        End If
    End Sub

    Protected Sub GridView1_RowDeleted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewDeletedEventArgs) Handles GridView1.RowDeleted
        If Not e.Exception Is Nothing Then
            ' Handled, so the failure doesn't propagate; the label shows the base exception's
            ' message.
            e.ExceptionHandled = True
            lblMessage.Text = GetLocalResourceObject("Error") & e.Exception.GetBaseException().Message
        End If
    End Sub
End Class
