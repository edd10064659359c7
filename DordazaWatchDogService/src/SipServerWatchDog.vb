Imports System.Configuration
Imports Dordaza.Sip.SystemFrameworks
Imports Dordaza.WatchDog.Core

''' <summary>
''' Watches the SIP server service named by the appSettings key SipServerServiceName; when it is
''' starved it stops and restarts that service through WindowsServiceControl.
''' </summary>
Public Class SipServerWatchDog
    Inherits WatchDogBase

    ''' <summary>
    ''' Read once per instance; if the key is absent this is Nothing, and Nothing is what the
    ''' service control calls and log lines get.
    ''' </summary>
    Private _serviceName As String = ConfigurationManager.AppSettings("SipServerServiceName")
    Private _control As New WindowsServiceControl()

    Public Sub New()
        Dim timeout As String = ConfigurationManager.AppSettings("WatchDogTimeout")
        ' Without the WatchDogTimeout key the inherited Timeout is left as it is; a non-numeric
        ' value makes CInt throw in the constructor.
        If timeout IsNot Nothing Then Me.Timeout = CInt(timeout)
    End Sub

    ''' <summary>
    ''' Lets WatchDogService's codes 180 and 190 reach SendStatusReport with Sip_Running or
    ''' Sip_NotRunning.
    ''' </summary>
    Public Sub SendStatus(ByVal status As Dordaza.WatchDog.Core.ServiceStatus)
        SendStatusReport(status)
    End Sub

    Public Overrides Sub OnEatTimeout()
        ' Only logs the warning; this override does not touch the service itself.
        Log.WriteEntry("Eat timeout, restarting " & _serviceName, TraceEventType.Warning)
    End Sub

    Protected Overrides Sub StopService()
        ' The result of StopWindowsService goes into the log text, so a failed stop is recorded
        ' but not acted on here.
        Log.WriteEntry("Stop service " & _serviceName & ": " & _control.StopWindowsService(_serviceName), TraceEventType.Information)
    End Sub

    Protected Overrides Sub ReStartService()
        Log.WriteEntry("Start service " & _serviceName & ": " & _control.StartWindowsService(_serviceName), TraceEventType.Information)
    End Sub

    Protected Overrides Sub OnStart()
        Log.WriteEntry("Watching " & _serviceName, TraceEventType.Information)
    End Sub

    Protected Overrides Sub OnStop()
        Log.WriteEntry("Stop watching " & _serviceName, TraceEventType.Information)
    End Sub

    Protected Overrides Sub OnEat()
        Log.WriteEntry("Eat", TraceEventType.Verbose)
    End Sub

    Protected Overrides Sub OnSendStatus(ByVal num As Integer)
        Log.WriteEntry("Status report " & num, TraceEventType.Information)
    End Sub
End Class
