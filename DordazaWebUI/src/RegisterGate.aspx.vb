' Registers and activates the product for the Customer stored in session under "cust". On success
' it starts the worker process listening if its status is Stop, then disables Button1. A start
' failure shows the localized Error text plus the exception message. Button2 returns to
' ../Default.aspx.
Imports Dordaza.Sip.Common

Partial Public Class RegisterGate
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub

    Protected Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' With no "cust" session entry, cust is Nothing and is passed to RegisterAndActive as is.
        Dim cust As Customer = Session("cust")
        Dim info As ProvisoInfoSystem = New ProvisoInfoSystem()
        Dim result As Boolean = info.RegisterAndActive(cust)
        If result Then
            lblMessage.Text = GetLocalResourceObject("activeSuccess")
            Dim proxy As IWorkerProcessControl = WorkerProcessFactory.GetInstance
            Try
                If proxy.GetServiceStatus = Sip.Common.ServiceStatus.Stop Then
                    proxy.StartListen()
                End If
            Catch ex As Exception
                lblMessage.Text = GetLocalResourceObject("Error") & ex.Message
            End Try
            ' This line runs even when starting the listener threw, so activation cannot be
            ' repeated from this page.
            Button1.Enabled = False
        Else
            lblMessage.Text = GetLocalResourceObject("activeError")

        End If


    End Sub

    Protected Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Response.Redirect("../Default.aspx")
    End Sub
End Class
