' Implements the proxy control interface by passing session calls to one SessionManager and by
' starting or stopping the shared channel pool. Start sizes the pool from PortPool, which the
' constructor reads from the RtpProxyPortPool setting (100 if absent), so PortPool must be set
' before the first Start. Stop disposes every session and releases the pool; a later Start skips
' RtpChannelManager.Init because _Init stays set. The public address and the port range come from
' RtpRuntime.
Imports System
Imports System.Collections.Generic
Imports Dordaza.RTP.Common
Imports System.Configuration
Imports System.Net
Imports Dordaza.Sip.SystemFrameworks

Public Class RtpProxyServer
    Implements IRtpProxyControl

    Private _sessionManager As New SessionManager()
    Private _IsStart As Boolean = False
    Private _Init As Boolean = False
    Private _portPool As Integer = 100
    Public Sub New()
        Dim portPool As String = ConfigurationManager.AppSettings("RtpProxyPortPool")
        ' CType throws on a non-numeric setting, so a bad value fails construction; a missing key
        ' keeps the default of 100.
        If portPool IsNot Nothing Then _portPool = CType(portPool, Integer)
    End Sub

    Public Sub ReleaseRtpSession(ByVal sessionId As String) Implements IRtpProxyControl.ReleaseRtpSession
        _sessionManager.ReleaseSession(sessionId)
    End Sub

    ''' <summary>
    ''' Returns the endpoints of the session's agents on the side that matches client.Tags, one per
    ''' media entry, as an address string and a port.
    ''' </summary>
    Public Function UpdateRtpSession(ByVal sessionId As String, ByVal client As UAClient) As MirrorMediaData() Implements IRtpProxyControl.UpdateRtpSession
        Return GetMirrorMediaData(_sessionManager.UpdateSession(sessionId, client))
    End Function

    Private Function GetMirrorMediaData(ByVal ipeps As IPEndPoint()) As MirrorMediaData()
        Dim index As Integer = 0
        ' Zero endpoints give an upper bound of -1 and an empty array; two endpoints give two
        ' entries, each with its address text and port.
        Dim entries(ipeps.Length - 1) As MirrorMediaData
        For index = 0 To ipeps.Length - 1
            entries(index) = New MirrorMediaData( _
                ipeps(index).Address.ToString(), ipeps(index).Port)
        Next
        Return entries
    End Function

    ''' <summary>
    ''' Does nothing while already running; the pool is built only on this instance's first Start,
    ''' and RtpChannelManager.Init also ignores repeat calls.
    ''' </summary>
    Public Sub Start() Implements IRtpProxyControl.Start
        If _IsStart Then
            Exit Sub
        End If
        If (Not _Init) Then
            RtpChannelManager.Init(_portPool)
            _Init = True
        End If

        _IsStart = True
    End Sub

    Public Sub [Stop]() Implements IRtpProxyControl.Stop
        If (_IsStart) Then
            _IsStart = False
            _sessionManager.RemoveAllSession()
            RtpChannelManager.Release()
        End If
    End Sub

    Public Property PublicIP() As System.Net.IPAddress Implements IRtpProxyControl.PublicIP
        Get
            Return RtpRuntime.PublicIP
        End Get
        Set(ByVal value As System.Net.IPAddress)
            RtpRuntime.PublicIP = value
        End Set
    End Property

    ''' <summary>
    ''' The getter reads RtpProxyUseDefaultSipProxyPublicIP on every call; a missing or unparsable
    ''' value is logged and yields True.
    ''' </summary>
    Property UseDefaultSipProxyPublicIP() As Boolean Implements IRtpProxyControl.UseDefaultSipProxyPublicIP
        Get
            Dim result As Boolean = True
            Try
                Dim config As String = ConfigurationManager.AppSettings("RtpProxyUseDefaultSipProxyPublicIP")
                Log.Information("RtpProxyUseDefaultSipProxyPublicIP=" & config)
                result = Boolean.Parse(config)
                Log.Information("IsUseDefaultSipProxyPublicIP=" & result)


            Catch ex As Exception
                Log.LogError(ex)

            End Try
            Return result
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    ''' <summary>
    ''' Reports the range that RtpRuntime read from configuration when it was first used.
    ''' </summary>
    Public Property MaxPort() As Integer Implements IRtpProxyControl.MaxPort
        Get
            Return RtpRuntime.MaxPort

        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    Public Property MinPort() As Integer Implements IRtpProxyControl.MinPort
        Get
            Return RtpRuntime.MinPort

        End Get
        Set(ByVal value As Integer)

        End Set
    End Property

    Public Property PortPool() As Integer Implements IRtpProxyControl.PortPool
        Get
            Return _portPool
        End Get
        Set(ByVal value As Integer)
            _portPool = value
        End Set
    End Property

    Public Sub ReInviteRtpSession(ByVal sessionId As String) Implements IRtpProxyControl.ReInviteRtpSession
        _sessionManager.ReInviteSession(sessionId)
    End Sub

    ''' <summary>
    ''' Answers with heartbeatId + 1, so 41 gives 42; Integer.MaxValue overflows and throws under
    ''' default VB overflow checking.
    ''' </summary>
    Public Function Ping(ByVal heartbeatId As Integer) As Integer Implements IRtpProxyControl.Ping
        Return heartbeatId + 1
    End Function

    ''' <summary>
    ''' timeout is in seconds; RtpSession.CheckTimeout compares it with each agent's idle time, so
    ''' only confirmed sessions can appear in the list.
    ''' </summary>
    Public Function GetAllTimeoutSessionList(ByVal timeout As Integer) As System.Collections.Generic.IList(Of String) Implements IRtpProxyControl.GetAllTimeoutSessionList
        Return _sessionManager.GetAllTimeoutSessionList(timeout)
    End Function
End Class
