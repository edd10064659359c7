' Bridges one call's media between a caller and a called party through paired ClientAgent objects,
' one pair per media entry of the client that created the session. The first Update from each side
' copies that side's media into the opposite side's agents, and, when recording is on, passes the
' store id to its own first agent. Once both sides have updated, the session becomes Confirmed. A
' one-shot timer asks the SessionManager to release the session if it is still unconfirmed when
' the timer fires. Dispose stops every agent and the timer.
Imports System.Net
Imports System.Timers
Imports Dordaza.RTP.Common
Imports Dordaza.Sip.SystemFrameworks

''' <summary>
''' The state is Initialize until the first Update, Early after either side updates, and Confirmed
''' once both sides have updated.
''' </summary>
Friend Enum SessionState

    Initialize

    Early

    Confirmed

    Terminated
End Enum

Public Class RtpSession
    Implements IDisposable

    ''' <summary>
    ''' Each is set by the first Update from its side and stays Nothing until then.
    ''' </summary>
    Dim _Caller As ClientWrapper
    Dim _Called As ClientWrapper

    ''' <summary>
    ''' These are parallel arrays: index i on each side is linked as RemoteClientAgent to index i on
    ''' the other side.
    ''' </summary>
    Dim _CallerAgents() As ClientAgent
    Dim _CalledAgents() As ClientAgent

    Dim _State As SessionState
    Dim _SessionId As String
    ''' <summary>
    ''' An Update whose Tags equal the creating client's tags is the caller; any other tags count as
    ''' the called side.
    ''' </summary>
    Dim _CallerTags As String
    Dim _CalledTags As String
    Private _SessionManager As SessionManager
    ''' <summary>
    ''' Each flag latches True on that side's first Update, so later Updates from that side do not
    ''' copy media again.
    ''' </summary>
    Dim _IsUpdateCaller As Boolean = False
    Dim _IsUpdateCalled As Boolean = False


    Dim m_TimerD As System.Timers.Timer = Nothing

    ReadOnly Property Id() As String
        Get
            Return _SessionId
        End Get
    End Property

    ''' <summary>
    ''' Checks Confirmed both outside and inside the lock, so unconfirmed sessions skip locking.
    ''' Returns True only if, at every media index, both agents have been idle longer than
    ''' timeOutNumber seconds; one active agent anywhere gives False. With a timeout of 30 and idle
    ''' times of 45 and 20, the result is False. Exceptions are logged and also give False.
    ''' </summary>
    Public Function CheckTimeout(ByVal timeOutNumber As Integer) As Boolean
        Dim result As Boolean = False
        If (_State = SessionState.Confirmed) Then
            SyncLock Me._lock
                If _State = SessionState.Confirmed Then
                    Try
                        Dim currentTime As DateTime = Now
                        Dim index As Integer = 0
                        For index = 0 To _CallerAgents.Length - 1
                            ' CType rounds the seconds to Integer, and an idle time equal to the
                            ' limit does not count as timed out.
                            Dim callerIdle As Integer = CType(currentTime.Subtract(Me._CallerAgents(index).LastReceiveDataDate).TotalSeconds, Integer)
                            Dim calledIdle As Integer = CType(currentTime.Subtract(Me._CalledAgents(index).LastReceiveDataDate).TotalSeconds, Integer)

                            If Not (callerIdle > timeOutNumber And calledIdle > timeOutNumber) Then
                                Return False
                            End If
                        Next
                        result = True
                    Catch ex As Exception
                        Log.LogError(ex)
                    End Try
                End If
            End SyncLock
        End If
        Return result
    End Function

    Public Sub New(ByVal SessionId As String, ByVal caller As UAClient, ByVal sessionManager As SessionManager)
        _CallerTags = caller.Tags
        _SessionId = SessionId
        ' Both arrays are sized from the creating client's media count, and the other side's media
        ' is later copied into them by index.
        _CallerAgents = New ClientAgent(caller.Media.Length - 1) {}
        _CalledAgents = New ClientAgent(caller.Media.Length - 1) {}
        _SessionManager = sessionManager

        Dim index As Integer = 0
        For index = 0 To caller.Media.Length - 1
            _CallerAgents(index) = New ClientAgent
            _CalledAgents(index) = New ClientAgent
        Next

        For index = 0 To caller.Media.Length - 1
            _CallerAgents(index).RemoteClientAgent = _CalledAgents(index)
            _CalledAgents(index).RemoteClientAgent = _CallerAgents(index)
        Next

        _State = SessionState.Initialize

        ' Fires once (AutoReset False), 200000 ms, or 200 s, after construction, unless Dispose
        ' has already stopped it.
        m_TimerD = New System.Timers.Timer(200000)
        m_TimerD.AutoReset = False
        AddHandler m_TimerD.Elapsed, AddressOf m_TimerD_Elapsed
        m_TimerD.Enabled = True

    End Sub

    Private _lock As New Object

    ''' <summary>
    ''' Resets all agents, each keeping its peer and the media it was given, but leaves the state
    ''' and update flags alone. Later Update calls therefore do not re-read client media; each
    ''' side latches again on its first packet.
    ''' </summary>
    Public Sub ReInit()
        SyncLock Me._lock
            For Each item As ClientAgent In _CallerAgents
                item.ReInit()
            Next

            For Each item As ClientAgent In _CalledAgents
                item.ReInit()
            Next
        End SyncLock
    End Sub


    ''' <summary>
    ''' The caller's store id goes to the caller agents, while the caller's media goes to the called
    ''' agents, which are the caller's peers.
    ''' </summary>
    Private Sub updateCaller()
        updateClientStoreId(Me._CallerAgents, Me._Caller)
        updateClient(_CalledAgents, _Caller)
    End Sub

    Private Sub updateCalled()
        updateClientStoreId(Me._CalledAgents, Me._Called)
        updateClient(_CallerAgents, _Called)
    End Sub

    Private Sub updateClient(ByVal clientAgents() As ClientAgent, ByVal client As ClientWrapper)
        Dim index As Integer = 0
        ' The loop runs over the client's media count, not the agents' count, so the agent array
        ' must be at least that long.
        For index = 0 To client.Media.Length - 1
            clientAgents(index).Media = client.Media(index)
        Next
    End Sub

    Private Sub updateClientStoreId(ByVal clientAgents() As ClientAgent, ByVal client As ClientWrapper)
        ' Only agent 0 gets the store id, however many media entries exist.
        If (client.UAClient.IsRecord) Then
            clientAgents(0).UpdateStoreId(client.UAClient.StoreId)
        End If
    End Sub

    ''' <summary>
    ''' Returns the updating side's own agent endpoints; for example, a caller Update with two media
    ''' entries returns the two caller agents' IpEndPoints. Repeat calls from the same side only
    ''' re-check the state and return the endpoints again.
    ''' </summary>
    Public Function Update(ByVal client As UAClient) As IPEndPoint()
        Dim agentIpEndPoints() As System.Net.IPEndPoint = Nothing
        SyncLock Me._lock
            If _CallerTags = client.Tags Then
                If Not Me._IsUpdateCaller Then
                    Me._Caller = New ClientWrapper(client)
                    updateCaller()
                    Log.Information("RtpSession更新主叫")
                    Me._IsUpdateCaller = True
                End If

                ' Either side's first Update moves Initialize to Early, and the first Update from
                ' the second side makes the session Confirmed, whichever side comes first.
                If Me._State = SessionState.Initialize Then
                    Me._State = SessionState.Early
                End If

                If Me._IsUpdateCaller And Me._IsUpdateCalled Then
                    Me._State = SessionState.Confirmed

                End If

                agentIpEndPoints = Me.GetAgentIpEndPoints(Me._CallerAgents)
            Else
                If Not Me._IsUpdateCalled Then
                    Me._Called = New ClientWrapper(client)
                    updateCalled()
                    Log.Information("RtpSession更新被叫")
                    Me._IsUpdateCalled = True
                End If

                If Me._State = SessionState.Initialize Then
                    Me._State = SessionState.Early
                End If

                If Me._IsUpdateCaller And Me._IsUpdateCalled Then
                    Me._State = SessionState.Confirmed
                End If

                agentIpEndPoints = Me.GetAgentIpEndPoints(Me._CalledAgents)
            End If
        End SyncLock

        Return agentIpEndPoints
    End Function

    ''' <summary>
    ''' Stops both agents of each media pair, then tears down the timer; any exception is logged,
    ''' not rethrown.
    ''' </summary>
    Private Sub Close()
        Try
            Dim ci As Integer = 0
            For ci = 0 To _Caller.Media.Length - 1
                _CallerAgents(ci).StopListening()
                _CalledAgents(ci).StopListening()
            Next

            m_TimerD.Stop()
            m_TimerD.Close()
            m_TimerD.Dispose()
        Catch ex As Exception
            Log.LogError(ex)
        End Try
    End Sub

    Private Function GetAgentIpEndPoints(ByVal agents() As ClientAgent) As IPEndPoint()
        Dim ci As Integer = 0
        Dim eps(agents.Length - 1) As IPEndPoint
        For ci = 0 To agents.Length - 1
            eps(ci) = agents(ci).IpEndPoint
        Next
        Return eps
    End Function

    ''' <summary>
    ''' Decides under the lock but releases after leaving it. ReleaseSession removes this session
    ''' from the manager's dictionary and then disposes it, and an id that was already removed is
    ''' ignored there.
    ''' </summary>
    Private Sub m_TimerD_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs)
        Dim timeToDestroy As Boolean = False
        Try
            SyncLock Me._lock
                Log.Information("RTP Session 超时检测启动,SessionId" & Me._SessionId)
                If (Me._State <> SessionState.Confirmed) Then
                    Log.Information("超时检测出，当前状态<>SessionState.Confirmed，Session将自己关闭")
                    timeToDestroy = True
                Else
                    Log.Information("超时检测关闭，因为对话已经开始")
                End If
            End SyncLock

            If timeToDestroy Then
                Me._SessionManager.ReleaseSession(Me._SessionId)
            End If
        Catch ex As Exception
            Log.LogError(ex)
        End Try
    End Sub

#Region "IDisposable Support"


    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose( _
            ByVal disposing As Boolean)
        ' disposedValue makes repeat Dispose calls do nothing, and with disposing set to False
        ' nothing is closed.
        If Not Me.disposedValue Then
            If disposing Then
                Me.Close()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() _
        Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose( _
            True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
