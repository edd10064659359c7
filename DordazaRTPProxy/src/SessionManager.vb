' Tracks live RtpSession objects for the proxy. One lock guards the dictionary, while work on the
' sessions themselves runs outside it. UpdateSession creates a session the first time an id is
' seen and forwards every update to it. ReleaseSession and RemoveAllSession remove entries first
' and dispose them afterwards, and timeout scans work on a snapshot. Sessions also call
' ReleaseSession on themselves when their setup timer expires.
Imports System.Collections.Generic
Imports System.Net
Imports Dordaza.RTP.Common
Imports Dordaza.Sip.SystemFrameworks

''' <summary>
''' Sessions are keyed by their id.
''' </summary>
Public Class SessionManager
    Private _lock As New Object
    Dim _sessionDictionary As New Dictionary(Of String, RtpSession)

    Public ReadOnly Property Count() As Integer
        Get
            SyncLock (Me._lock)
                Return Me._sessionDictionary.Count
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' The first client for an unknown id becomes the caller, because RtpSession takes its tags and
    ''' media count. Update runs after the manager lock is released, under the session's own lock.
    ''' </summary>
    Public Function UpdateSession(ByVal sessionId As String, ByVal client As UAClient) As IPEndPoint()
        Dim session As RtpSession = Nothing

        SyncLock (Me._lock)
            If _sessionDictionary.ContainsKey(sessionId) Then
                session = _sessionDictionary(sessionId)
            Else

                session = New RtpSession(sessionId, client, Me)
                Me._sessionDictionary.Add(sessionId, session)

            End If
        End SyncLock

        Return session.Update(client)
    End Function


    ''' <summary>
    ''' Unknown or already released ids are ignored, so when a timer-driven release races an
    ''' explicit one, the session is disposed once.
    ''' </summary>
    Public Sub ReleaseSession(ByVal sessionId As String)
        Dim needDispose As Boolean = False
        Dim session As RtpSession = Nothing
        SyncLock (Me._lock)
            If (Me._sessionDictionary.ContainsKey(sessionId)) Then
                Log.Information("释放ReleaseSession=" & sessionId)
                session = Me._sessionDictionary(sessionId)
                Me._sessionDictionary.Remove(sessionId)
                needDispose = True

            End If
        End SyncLock
        If (needDispose) Then
            session.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' The session stays in the dictionary, and ReInit only resets its agents; unknown ids do
    ''' nothing.
    ''' </summary>
    Public Sub ReInviteSession(ByVal sessionId As String)
        Dim found As Boolean = False
        Dim session As RtpSession = Nothing
        SyncLock (Me._lock)
            If (Me._sessionDictionary.ContainsKey(sessionId)) Then
                Log.Information("释放ReleaseSession=" & sessionId)
                session = Me._sessionDictionary(sessionId)
                found = True

            End If
        End SyncLock
        If (found) Then
            session.ReInit()
        End If
    End Sub


    ''' <summary>
    ''' Copies and clears under the lock, then disposes each copy outside it; an exception from one
    ''' session is logged and the rest are still disposed.
    ''' </summary>
    Public Sub RemoveAllSession()
        Dim array() As RtpSession
        SyncLock (Me._lock)
            If Me._sessionDictionary.Count = 0 Then
                Exit Sub
            End If
            ReDim array(Me._sessionDictionary.Count - 1)
            Me._sessionDictionary.Values.CopyTo(array, 0)
            Me._sessionDictionary.Clear()
        End SyncLock
        For Each item As RtpSession In array
            Try
                item.Dispose()
            Catch ex As Exception
                Log.LogError(ex)

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Scans a snapshot, so sessions added or released during the scan are not reflected; an empty
    ''' dictionary returns an empty list.
    ''' </summary>
    Public Function GetAllTimeoutSessionList(ByVal timeout As Integer) As System.Collections.Generic.IList(Of String)
        Dim timeOutList As New List(Of String)
        Dim array() As RtpSession
        SyncLock (Me._lock)
            If Me._sessionDictionary.Count = 0 Then
                Return timeOutList
            End If
            ReDim array(Me._sessionDictionary.Count - 1)
            Me._sessionDictionary.Values.CopyTo(array, 0)
        End SyncLock
        For Each item As RtpSession In array
            Try
                If item.CheckTimeout(timeout) Then
                    timeOutList.Add(item.Id)
                End If
            Catch ex As Exception
                Log.LogError(ex)

            End Try
        Next
        Return timeOutList
    End Function
End Class
