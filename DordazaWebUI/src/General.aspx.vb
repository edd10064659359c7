' Shows a page that hands the request to NoRunService.aspx when the service is unavailable, and
' reports the outcome of each FormView1 update in lblMessage.
Imports Dordaza.WebSite.Client
Imports System.Data.SqlClient

Partial Public Class General
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Service.IsAvailable = False Then
            ' Passing False clears this request's form and query values, so NoRunService.aspx does
            ' not receive them.
            Server.Transfer("NoRunService.aspx", False)
        End If
    End Sub

    Protected Sub FormView1_ItemUpdated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.FormViewUpdatedEventArgs) Handles FormView1.ItemUpdated
    
        ' 异常检测
        If e.Exception Is Nothing Then
            lblMessage.Text = "更新成功！"
        Else
            ' 设置ExceptionHandled属性指示是否已处理异常
            e.ExceptionHandled = True

            lblMessage.Text = "错误:" & e.Exception.GetBaseException().Message
        End If
    
    End Sub

    Protected Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
      
    End Sub
End Class
