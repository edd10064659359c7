Imports System.Web.UI
Imports System.Web.UI.WebControls
Partial Class AddOutBoundDomain
    Inherits System.Web.UI.Page

    Protected Sub FormView1_ItemInserted(ByVal sender As Object, ByVal e As FormViewInsertedEventArgs) Handles FormView1.ItemInserted
        If e.Exception Is Nothing Then
            lblMessage.Text = Resources.Resource1.Succeed
        Else
            ' Marking the exception handled stops the failed insert from becoming a page error, so
            ' the label shows the innermost exception's message after the resource error text.
            e.ExceptionHandled = True
            lblMessage.Text = Resources.Resource1.ErrorMessage & e.Exception.GetBaseException().Message
        End If
    End Sub
End Class
