' Runs a SipServerWatchDog behind a Windows-service style interface: Start creates the watchdog,
' CustomCommand forwards numeric commands to it, and Stop disposes it. The watchdog field is the
' only shared state, so Start must run before the other calls. Every method logs and swallows its
' exceptions instead of letting them escape.
Imports Dordaza.Sip.SystemFrameworks
Imports Dordaza.WatchDog.Core

Public Interface IWindowsService

    Sub Init()

    Sub CustomCommand(ByVal command As Integer)

    Function Start() As Boolean

    Function [Stop]() As Boolean

End Interface

Public Class WatchDogService

    Implements IWindowsService

    Dim _watchdog As SipServerWatchDog

#Region "IWindowsService 成员"

    ''' <summary>
    ''' Command values come from the Command type in Dordaza.WatchDog.Core; the two status-report
    ''' commands pass a SendStatus value (Free sends Sip_Running, Busy sends Sip_NotRunning), and
    ''' unknown values are only logged.
    ''' </summary>
    Public Sub CustomCommand(ByVal command As Integer) Implements IWindowsService.CustomCommand
        Try
            Select Case command
                Case Dordaza.WatchDog.Core.Command.Start
                    _watchdog.Start()
                Case Dordaza.WatchDog.Core.Command.Eat
                    _watchdog.Eat()
                Case Dordaza.WatchDog.Core.Command.Stop
                    _watchdog.Stop()
                Case Dordaza.WatchDog.Core.Command.StatusReport_Free
                    _watchdog.SendStatus(Dordaza.WatchDog.Core.ServiceStatus.Sip_Running)
                Case Dordaza.WatchDog.Core.Command.StatusReport_Busy
                    _watchdog.SendStatus(Dordaza.WatchDog.Core.ServiceStatus.Sip_NotRunning)
                Case Else
                    Log.WriteEntry("非法command参数:" & command, TraceEventType.Error)
            End Select
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
    End Sub

    Public Sub Init() Implements IWindowsService.Init
    End Sub

    Public Function Start() As Boolean Implements IWindowsService.Start
        Try
            Log.WriteEntry("Service Start", TraceEventType.Start, 100)
            _watchdog = New SipServerWatchDog()
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
        ' Returns True even when creating the watchdog threw and was logged.
        Return True
    End Function

    Public Function [Stop]() As Boolean Implements IWindowsService.Stop
        Try
            Log.WriteEntry("Service Stop", TraceEventType.Stop, 300)
            _watchdog.Dispose()
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
        Return True
    End Function

#End Region

End Class
