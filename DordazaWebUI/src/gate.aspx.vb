' Activates the product whose ID InputLicense.aspx stored in session and shows localized result
' text, then starts the worker process listener when its status is Stop; the second button returns
' to ../Default.aspx.
Imports Dordaza.Sip.Common
Partial Public Class gate
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    
    End Sub

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim productId As String = CStr(Session("ProductId"))
        Dim proviso As New ProvisoInfoSystem()

        Try
            Dim result As Boolean = proviso.Active(productId)
            If result = True Then
                lblMessage.Text = GetLocalResourceObject("activeSuccess")
                ' 如果cc是stop状态，则启动
                Dim cc As IWorkerProcessControl = WorkerProcessFactory.GetInstance()
                ' This inner Try keeps a listener failure away from the outer handler, so the
                ' message reports the start error rather than a failed activation.
                Try
                    If cc.GetServiceStatus = Sip.Common.ServiceStatus.Stop Then
                        cc.StartListen()
                    End If
                Catch ex As Exception
                    lblMessage.Text = GetLocalResourceObject("Error") & ex.Message
                End Try

                ' 禁用按钮
                Button1.Enabled = False

            Else
                lblMessage.Text = GetLocalResourceObject("activeError")
            End If
        Catch ex As Exception
            ' Catches exceptions thrown by Active itself, appending the exception message after
            ' two spaces to the activeError text.
            lblMessage.Text = GetLocalResourceObject("activeError") & "  " & ex.Message
        End Try

    End Sub

    Protected Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Response.Redirect("../Default.aspx")
    End Sub
End Class
