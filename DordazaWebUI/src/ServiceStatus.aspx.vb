' Shows and toggles the listening state of a worker process obtained from
' WorkerProcessFactory.GetInstance. Page_Load hands the request to NoRunService.aspx when the
' service is unavailable, and otherwise refreshes the display on first load. The Start and Stop
' handlers change the listening state and then call Flush to redraw. Flush reads the status and
' run time and enables one of the two buttons. Each method fetches its own instance and does
' nothing when the factory returns Nothing.
Imports System.Text
Imports Dordaza.Sip.Common
Imports Dordaza.WebSite.Client
Imports Service = Dordaza.WebSite.Client.Service

Partial Public Class ServiceStatus
    Inherits System.Web.UI.Page

    Protected Sub StartButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StartButton.Click
        Dim processControl As IWorkerProcessControl = WorkerProcessFactory.GetInstance()
        ' With no instance the click is ignored and every label keeps its previous text.
        If processControl Is Nothing Then
            Return
        End If

        Try
            processControl.StartListen()
            Flush()
        Catch ex As Exception
            ' The catch skips Flush, so the status label and button states stay as they were
            ' before the click.
            Me.lblMessage.Text = "服务启动失败：" & FormatException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Joins with CRLF an optional catchInfo line, then the exception message, then its stack
    ''' trace; Len returns 0 for both an empty string and Nothing, so either skips the first line.
    ''' </summary>
    Private Shared Function FormatException(ByVal ex As Exception, Optional ByVal catchInfo As String = "") As String
        Dim builder As New StringBuilder()
        If Len(catchInfo) <> 0 Then
            builder.Append(catchInfo).Append(vbCrLf)
        End If
        Return builder.Append(ex.Message).Append(vbCrLf).Append(ex.StackTrace).ToString()
    End Function

    Protected Sub StopButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StopButton.Click
        Dim processControl As IWorkerProcessControl = WorkerProcessFactory.GetInstance()
        If processControl Is Nothing Then
            Return
        End If

        processControl.CloseListen()
        Flush()
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Service.IsAvailable() Then
            ' Server.Transfer ends the current response, so the code below runs only when the
            ' service is available.
            Server.Transfer("NoRunService.aspx", False)
        End If

        ' Load runs before the click handlers, which call Flush themselves after acting, so
        ' postbacks skip it here.
        If Not IsPostBack Then
            Flush()
        End If
    End Sub

    Private Sub Flush()
        Dim processControl As IWorkerProcessControl = WorkerProcessFactory.GetInstance()
        If processControl Is Nothing Then
            Return
        End If
        Dim status As Sip.Common.ServiceStatus = processControl.GetServiceStatus()
        ' Only StartUp counts as active; every other status value shows the INACTIVE resource
        ' text.
        Select Case status
            Case Sip.Common.ServiceStatus.StartUp
                Me.lblServiceStatus.Text = CType(GetLocalResourceObject("lblServiceStatusResource1.ACTIVE"), String)
            Case Else
                Me.lblServiceStatus.Text = CType(GetLocalResourceObject("lblServiceStatusResource1.INACTIVE"), String)
        End Select
        Me.lblMessage.Text = ""

        Dim timeSpan As TimeSpan = processControl.GetRunTimeSpan()
        Dim formatString As String = CType(GetLocalResourceObject("lblRunTimeResource1.FormatString"), String)
        ' The resource format string receives days, hours, minutes, seconds and milliseconds in
        ' that order; a span of 1 day 02:03:04.005 passes 1, 2, 3, 4, 5.
        Me.lblRunTime.Text = String.Format(formatString, timeSpan.Days, timeSpan.Hours, timeSpan.Minutes, timeSpan.Seconds, timeSpan.Milliseconds)

        If status = Sip.Common.ServiceStatus.StartUp Then
            StartButton.Enabled = False
            StopButton.Enabled = True
        Else
            StartButton.Enabled = True
            StopButton.Enabled = False
        End If
    End Sub

End Class
