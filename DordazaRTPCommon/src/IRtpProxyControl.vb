' Defines the control contract for an RTP forwarding proxy. It covers starting and stopping the
' proxy, setting its public address and port range, adding or removing user agents on a session,
' releasing or re-inviting sessions, heartbeat pings and listing sessions that have passed a
' timeout.
Imports System.Net

Public Interface IRtpProxyControl

    ''' <summary>
    ''' 为一个已存在的RTP转发会话添加或移除一个对端UA（一个sip会话可以有2个UA）
    ''' </summary>
    ''' <param name="sessionId">Rtp会话的id</param>
    ''' <param name="client">需要添加(或移除)的UA的信息</param>
    ''' <returns>返回镜像媒体数据</returns>
    Function UpdateRtpSession(ByVal sessionId As String, ByVal client As UAClient) As MirrorMediaData()


    ''' <summary>
    ''' 释放一个或没有释放的RTP会话资源
    ''' </summary>
    ''' <param name="sessionId">Rtp会话的id</param>
    Sub ReleaseRtpSession(ByVal sessionId As String)

    Sub Start()
    Sub [Stop]()

    Property PublicIP() As IPAddress

    Property UseDefaultSipProxyPublicIP() As Boolean

    Property MaxPort() As Integer
    Property MinPort() As Integer
    Property PortPool() As Integer

    Sub ReInviteRtpSession(ByVal sessionId As String)


    Function Ping(ByVal heartbeatId As Integer) As Integer

    Function GetAllTimeoutSessionList(ByVal timeout As Integer) As IList(Of String)

End Interface
