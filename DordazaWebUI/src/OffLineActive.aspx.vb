' Runs offline activation: each load shows an activation request built from the session product
' ID, and the button submits the typed activation code, then starts the worker process listener
' when its status is Stop.
Imports Dordaza.Sip.Common
Partial Public Class OffLineActive_aspx
    Inherits System.Web.UI.Page
    Private provisoSystem As New ProvisoInfoSystem()

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Recomputed on every request, postbacks included, because IsPostBack is not checked.
        lblRequest.Text = provisoSystem.OffLineActiveRequest(CStr(Session("ProductId")))
    End Sub
 

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim result As Boolean
        result = provisoSystem.OffLineActive(txtActiveCode.Text.Trim())
        If result Then
            lblMessage.Text = "激活成功"
            ' 如果cc是stop状态，则启动
            Dim cc As IWorkerProcessControl = WorkerProcessFactory.GetInstance()
            Try
                If cc.GetServiceStatus = Sip.Common.ServiceStatus.Stop Then
                    cc.StartListen()
                End If
            Catch ex As Exception
                ' A start failure replaces the success text, but the button is still disabled
                ' below, because activation itself already succeeded.
                lblMessage.Text = "错误:" & ex.Message
            End Try

            ' 禁用按钮
            Button1.Enabled = False
        Else
            lblMessage.Text = "激活失败"
        End If
    End Sub

    Protected Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Response.Redirect("../Default.aspx")
    End Sub
End Class
