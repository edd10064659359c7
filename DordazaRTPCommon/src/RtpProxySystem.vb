' Remotable facade whose members each forward to the IRtpProxyControl implementation held in
' _work. Deriving from MarshalByRefObject lets remote callers reach this object by reference.
' UAClient arguments and MirrorMediaData results cross the boundary as serialized copies. Results,
' side effects and exceptions all come from the wrapped object, since no member adds logic of its
' own.
Imports System.Net

Public Class RtpProxySystem
    Inherits MarshalByRefObject
    Implements IRtpProxyControl


    ''' <summary>
    ''' Leaves _work as Nothing, and every member dereferences _work, so a usable instance has to
    ''' come from the constructor that takes a worker.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Keeps the worker reference without a null check, so passing Nothing only fails at the first
    ''' member call.
    ''' </summary>
    Public Sub New(ByVal work As IRtpProxyControl)
        Me._work = work
    End Sub


    ''' <summary>
    ''' The single delegation target; only the constructor assigns it.
    ''' </summary>
    Private _work As IRtpProxyControl

    ' Ohh, so we can workaround the remoting lease timeout by
    ' overriding this function like this.  The default behavior
    ' is to return something other than null to enable both sponser-
    ' based and periodic renewals.  Returning null effectively causes
    ' the remote object to live forever
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public Sub ReleaseRtpSession(ByVal sessionId As String) Implements IRtpProxyControl.ReleaseRtpSession
        Me._work.ReleaseRtpSession(sessionId)
    End Sub

    ''' <summary>
    ''' Returns the worker's array as is; a remote caller receives serialized copies of the
    ''' MirrorMediaData elements.
    ''' </summary>
    Public Function UpdateRtpSession(ByVal sessionId As String, ByVal client As UAClient) As MirrorMediaData() Implements IRtpProxyControl.UpdateRtpSession
        Return Me._work.UpdateRtpSession(sessionId, client)
    End Function

    Public Sub Start() Implements IRtpProxyControl.Start
        Me._work.Start()
    End Sub

    Public Sub [Stop]() Implements IRtpProxyControl.Stop
        Me._work.Stop()
    End Sub

    ''' <summary>
    ''' Get and set each make their own call to the worker, so this facade caches nothing and every
    ''' read reflects the worker's current value.
    ''' </summary>
    Public Property PublicIP() As System.Net.IPAddress Implements IRtpProxyControl.PublicIP
        Get
            Return Me._work.PublicIP
        End Get
        Set(ByVal value As System.Net.IPAddress)
            Me._work.PublicIP = value
        End Set
    End Property

    Public Property UseDefaultSipProxyPublicIP() As Boolean Implements IRtpProxyControl.UseDefaultSipProxyPublicIP
        Get
            Return Me._work.UseDefaultSipProxyPublicIP
        End Get
        Set(ByVal value As Boolean)
            Me._work.UseDefaultSipProxyPublicIP = value
        End Set
    End Property

    Public Property MaxPort() As Integer Implements IRtpProxyControl.MaxPort
        Get
            Return Me._work.MaxPort
        End Get
        Set(ByVal value As Integer)
            Me._work.MaxPort = value
        End Set
    End Property

    Public Property MinPort() As Integer Implements IRtpProxyControl.MinPort
        Get
            Return Me._work.MinPort
        End Get
        Set(ByVal value As Integer)
            Me._work.MinPort = value
        End Set
    End Property

    Public Property PortPool() As Integer Implements IRtpProxyControl.PortPool
        Get
            Return Me._work.PortPool
        End Get
        Set(ByVal value As Integer)
            Me._work.PortPool = value
        End Set
    End Property

    Public Sub ReInviteRtpSession(ByVal sessionId As String) Implements IRtpProxyControl.ReInviteRtpSession
        Me._work.ReInviteRtpSession(sessionId)
    End Sub

    ''' <summary>
    ''' Passes heartbeatId through and returns the worker's answer unchanged.
    ''' </summary>
    Public Function Ping(ByVal heartbeatId As Integer) As Integer Implements IRtpProxyControl.Ping
        Return Me._work.Ping(heartbeatId)
    End Function

    ''' <summary>
    ''' The timeout is handed straight to the worker; how it is measured is up to that
    ''' implementation.
    ''' </summary>
    Public Function GetAllTimeoutSessionList(ByVal timeout As Integer) As System.Collections.Generic.IList(Of String) Implements IRtpProxyControl.GetAllTimeoutSessionList
        Return Me._work.GetAllTimeoutSessionList(timeout)
    End Function
End Class
