' Runs a hunger watchdog over a service. Start moves the state from Idle to Watching, records a
' feed time and enables a five-second check timer, and Eat and SendStatusReport refresh that time
' while Watching. On each tick, if more than Timeout seconds have passed since the last feed, it
' calls OnEatTimeout and then OnSaving. OnSaving enters Saving, disables the timer and runs
' StopService and then ReStartService, with the state back at Idle between them. Subclasses supply
' the service actions and hooks, and all shared state sits under one lock.
Imports System.ServiceProcess
Imports System.Timers.Timer
Imports Dordaza.Sip.SystemFrameworks


''' <summary>
''' 看门狗基类
''' </summary>
Public MustInherit Class WatchDogBase : Implements IWatchDog, IDisposable
    ''' <summary>
    ''' Set to Now by Start, Eat and SendStatusReport, each under the lock, so its initial value is
    ''' never compared while Watching.
    ''' </summary>
    Private _LastEatDateTime As Date = Nothing
    '饥饿监控
    Private WithEvents _eatTimeoutCheckTimer As New Timers.Timer(5000)
    ''' <summary>
    ''' Moves Idle to Watching in Start, Watching to Idle in Stop, Watching to Saving in OnSaving,
    ''' and Saving back to Idle in Saving.
    ''' </summary>
    Private _state As WatchDogState = WatchDogState.Idle
    ''' <summary>
    ''' Guards _state, _timeout and _LastEatDateTime; the hooks OnStart, OnEat, OnStop, OnSendStatus
    ''' and OnEatTimeout run while it is held, but StopService and ReStartService do not.
    ''' </summary>
    Private _lock As New Object
    '饥饿超时 单位为秒
    Private _timeout As Integer = 45

    ''' <summary>
    ''' 饥饿超时时, 要call.
    ''' </summary>
    Public MustOverride Sub OnEatTimeout()

    Protected MustOverride Sub StopService()
    Protected MustOverride Sub ReStartService()
    Protected MustOverride Sub OnStop()

    Protected MustOverride Sub OnEat()

    Protected MustOverride Sub OnStart()

    Protected MustOverride Sub OnSendStatus(ByVal num As Integer)

    Public Property Timeout() As Integer
        Get
            SyncLock _lock
                Return _timeout
            End SyncLock
        End Get
        Set(ByVal value As Integer)
            SyncLock _lock
                _timeout = value
            End SyncLock
        End Set
    End Property

    Private Sub _eatTimeoutCheckTimer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _eatTimeoutCheckTimer.Elapsed
        Try
            Dim timedOut As Boolean = False
            SyncLock _lock
                If _state <> WatchDogState.Watching Then
                    Return
                End If
                ' With Timeout at 45 and a last feed 50 seconds ago, 50 > 45 so it times out; at
                ' exactly 45 it does not, and the 5-second tick can make detection up to about 5
                ' seconds late.
                Dim elapse As Double = Now.Subtract(_LastEatDateTime).TotalSeconds
                If elapse > _timeout Then
                    Log.WriteEntry("已经有太久没Eat....饥饿超时Timeout.....", TraceEventType.Warning, 1048)
                    OnEatTimeout()
                    timedOut = True
                End If
            End SyncLock
            ' OnSaving runs after the lock is released and checks the state again, so a Stop that
            ' lands in between cancels the restart.
            If timedOut Then '如果超时就重起Service
                OnSaving()
            End If
            '没有超时就不做任何事情
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
    End Sub


    Protected Sub OnSaving()
        ' The timer is disabled before the restart so no later tick starts a second restart while
        ' in Saving. A Stop that came after the timeout was seen leaves the service alone.
        SyncLock _lock
            If _state <> WatchDogState.Watching Then Return
            _state = WatchDogState.Saving
        End SyncLock
        _eatTimeoutCheckTimer.Enabled = False
        Saving()
    End Sub

    Private Sub Saving()
        Try
            StopService()
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
        ' Idle is set before ReStartService, so a Start made during or after the restart is
        ' accepted; a failing StopService is only logged and the restart still runs.
        SyncLock _lock
            _state = WatchDogState.Idle
        End SyncLock
        Try
            ReStartService()
        Catch ex As Exception
            Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' 由外部控制停止Service.确切的说是停止Watching的状态
    ''' </summary>
    Public Sub [Stop]() Implements IWatchDog.Stop
        ' Only Watching is left here; a Stop during Saving or Idle does nothing.
        SyncLock _lock
            If (_state = WatchDogState.Watching) Then
                _state = WatchDogState.Idle
                Try
                    OnStop()
                Catch ex As Exception
                    Log.WriteException(ex)
                End Try
                _eatTimeoutCheckTimer.Enabled = False
            End If
        End SyncLock
    End Sub


    Public Sub Eat() Implements IWatchDog.Eat
        SyncLock _lock
            ' Feeds are ignored outside Watching, so they cannot re-arm the timer or move the
            ' state.
            If (_state = WatchDogState.Watching) Then
                '正常状态做完事,就要eat
                Try
                    OnEat()
                Catch ex As Exception
                    Log.WriteException(ex)
                End Try
                ' The feed time is updated even if OnEat threw, since the exception is only
                ' logged.
                _LastEatDateTime = Now
            Else
                'Saving State, 不能回应Eat.. Timeout 会给处理
            End If
        End SyncLock
    End Sub


    Public Sub Start() Implements IWatchDog.Start
        SyncLock _lock
            ' A second Start while Watching or Saving is a no-op and does not reset the feed time.
            If _state = WatchDogState.Idle Then
                _state = WatchDogState.Watching
                Try
                    OnStart()
                Catch ex As Exception
                    Log.WriteException(ex)
                End Try
                ' Taken after OnStart returns, so a slow OnStart does not use up the first timeout
                ' window.
                _LastEatDateTime = Now
                _eatTimeoutCheckTimer.Enabled = True
            End If
        End SyncLock
    End Sub

#Region " IDisposable Support "
    Private disposedValue As Boolean ' To detect redundant calls


    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                Try
                    ' Only the timer is closed here; the watchdog state is left unchanged.
                    _eatTimeoutCheckTimer.Close()
                Catch ex As Exception
                    Log.WriteException(ex)
                End Try
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region


    Public Sub SendStatusReport(ByVal num As Integer) Implements IWatchDog.SendStatusReport
        SyncLock _lock
            If (_state = WatchDogState.Watching) Then
                Try
                    OnSendStatus(num)
                Catch ex As Exception
                    Log.WriteException(ex)
                End Try
                ' A status report counts as a feed, exactly like Eat.
                _LastEatDateTime = Now
            Else
                'Saving State, 不能回应Eat.. Timeout 会给处理
            End If
        End SyncLock
    End Sub
End Class

Public Enum WatchDogState
    Idle = 0
    Watching = 1
    Saving = 2
End Enum
