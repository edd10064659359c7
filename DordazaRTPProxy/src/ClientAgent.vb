Imports Dordaza.RTP.Common
Imports System.Net.Sockets
Imports System.Timers
Imports Dordaza.Sip.SystemFrameworks
''' <summary>
''' Builds one MediaWrapper per entry of the client's Media array, so index i of Media here matches
''' index i of the wrapped client's Media.
''' </summary>
Public Class ClientWrapper
    Dim _client As UAClient
    Dim _mediaWrappers As MediaWrapper()
    Public Sub New(ByVal client As UAClient)
        _client = client
        ' An empty Media array gives a zero-length wrapper array. A Nothing Media array throws
        ' here.
        ReDim _mediaWrappers(_client.Media.Length - 1)
        Dim i As Integer = 0
        For i = 0 To _client.Media.Length - 1
            _mediaWrappers(i) = New MediaWrapper(_client.Media(i))
        Next
    End Sub
    Public ReadOnly Property Tags() As String
        Get
            Return _client.Tags
        End Get
    End Property
    Public ReadOnly Property Media() As MediaWrapper()
        Get
            Return _mediaWrappers
        End Get
    End Property
    Public ReadOnly Property UAClient() As UAClient
        Get
            Return _client
        End Get
    End Property
End Class
''' <summary>
''' Owns an RTP and RTCP channel pair taken from one RtpChannelPackage. It links them to a peer
''' agent's matching channels and attaches the source filters of one MediaWrapper.
''' </summary>
Public Class ClientAgent
    Private m_RtpListener As RtpChannel
    Private m_RtcpListener As RtpChannel
    Private m_ep As Net.IPEndPoint
    Private m_IsListening As Boolean = False
    Private m_port As Integer
    Private m_remoteClientAgent As ClientAgent
    Private m_Media As MediaWrapper
    Private _package As RtpChannelPackage
    Public ReadOnly Property LastReceiveDataDate() As DateTime
        Get
            ' Reads only the RTP channel, so RTCP traffic does not move this date.
            Return m_RtpListener.LastReceiveDataDate
        End Get
    End Property
    Public ReadOnly Property RtpListener() As RtpChannel
        Get
            Return m_RtpListener
        End Get
    End Property
    Public ReadOnly Property RtcpListener() As RtpChannel
        Get
            Return m_RtcpListener
        End Get
    End Property

    ''' <summary>
    ''' Channels are acquired and started at once, so a new agent is listening before
    ''' RemoteClientAgent or Media is assigned.
    ''' </summary>
    Sub New()
        m_IsListening = False
        Init()
    End Sub

    ''' <summary>
    ''' RTCP is linked to the peer's RTCP channel and RTP to its RTP channel. A Nothing value throws
    ''' on the first link.
    ''' </summary>
    Public WriteOnly Property RemoteClientAgent() As ClientAgent
        Set(ByVal value As ClientAgent)
            m_remoteClientAgent = value
            m_RtcpListener.RemoteRTPChannel = value.RtcpListener
            m_RtpListener.RemoteRTPChannel = value.RtpListener
        End Set
    End Property

    ''' <summary>
    ''' The RTP filter goes to the RTP channel and the RTCP filter to the RTCP channel, through
    ''' MediaWrapper's Friend fields.
    ''' </summary>
    Public WriteOnly Property Media() As MediaWrapper
        Set(ByVal value As MediaWrapper)
            m_Media = value
            m_RtpListener.MediaSource = value._rtpMediaWrapper
            m_RtcpListener.MediaSource = value._rtcpMediaWrapper
        End Set
    End Property


    ''' <summary>
    ''' m_IsListening is set before the package is fetched. A failure is only logged, so the
    ''' constructor returns normally and the channel fields and IpEndPoint can stay Nothing.
    ''' </summary>
    Private Sub Init()
        Try

            m_IsListening = True
            _package = RtpChannelManager.GetRtpPackage()

            m_RtpListener = _package.RtpChannel
            m_RtcpListener = _package.RtcpChannel
            m_RtpListener.Start()
            m_RtcpListener.Start()
            m_ep = _package.LocalEndPoint
            Log.Information("Start" & m_ep.ToString)
        Catch ex As Exception
            Log.LogError(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Reuses the same package. The channel references are read again after _package.Init so the
    ''' fields follow what the package holds at that point.
    ''' </summary>
    Public Sub ReInit()
        Try
            m_IsListening = True
            _package.Init()
            m_RtpListener = _package.RtpChannel
            m_RtcpListener = _package.RtcpChannel
            ' Reassigning through the setters applies the peer links and media filters to the
            ' current channels before they start. Both setters must run first. An unset peer makes
            ' this throw, and the rest of ReInit is then skipped after logging.
            Me.RemoteClientAgent = m_remoteClientAgent
            If Not m_Media Is Nothing Then Me.Media = m_Media
            m_RtpListener.Start()
            m_RtcpListener.Start()
            m_ep = _package.LocalEndPoint
            Log.Information("Start" & m_ep.ToString)
        Catch ex As Exception
            Log.LogError(ex)
        End Try
    End Sub
    Public ReadOnly Property IpEndPoint() As Net.IPEndPoint
        Get
            Return m_ep
        End Get
    End Property

    ''' <summary>
    ''' Acts only when a channel exists. m_IsListening is cleared even if stopping or recycling
    ''' threw, and "Stop" is logged either way.
    ''' </summary>
    Public Sub StopListening()
        If Not m_RtpListener Is Nothing Then
            Try
                m_RtpListener.StopListening()
                m_RtcpListener.StopListening()
                ' The package is handed back to RtpChannelManager after both channels have
                ' stopped.
                RtpChannelManager.Recycle(_package)
            Catch ex As Exception
                Log.LogError(ex)
            End Try
            m_IsListening = False
        End If
        Log.Information("Stop")
    End Sub


    Public Sub RTPBeginSend(ByVal buf As Byte())


    End Sub


    Public Sub RTCPBeginSend(ByVal buf As Byte())

    End Sub

    ''' <summary>
    ''' Writes to the package's RTP channel directly and enables recording. The RTCP channel is not
    ''' touched.
    ''' </summary>
    Public Sub UpdateStoreId(ByVal storeId As String)
        _package.RtpChannel.IsRecord = True
        _package.RtpChannel.StoreId = storeId

    End Sub

End Class
Public Class MediaWrapper
    Dim _media As MediaData
    Friend _rtpMediaWrapper As MediaFilter
    Friend _rtcpMediaWrapper As MediaFilter
    Public Sub New(ByVal media As MediaData)
        _media = media
        ' The RTP filter source uses media.Port, and the RTCP filter uses the next port. For
        ' example, port 10000 gives 10001 for RTCP. IPAddress.Parse throws on a malformed
        ' PublicIP.
        _rtpMediaWrapper = New MediaFilter(New System.Net.IPEndPoint(Net.IPAddress.Parse(media.PublicIP), media.Port))
        _rtcpMediaWrapper = New MediaFilter(New System.Net.IPEndPoint(Net.IPAddress.Parse(media.PublicIP), media.Port + 1))
    End Sub
#Region "属性"
    Public ReadOnly Property RtpMediaWrapper() As IMediaFilter
        Get
            Return _rtpMediaWrapper
        End Get
    End Property
    Public ReadOnly Property RtcpMediaWrapper() As IMediaFilter
        Get
            Return _rtcpMediaWrapper
        End Get
    End Property
#End Region
End Class
Public Class MediaFilter
    Implements IMediaFilter
    ''' <summary>
    ''' The first packet accepted fixes _ep. From then on, only packets from that exact endpoint
    ''' pass.
    ''' </summary>
    Friend _IsFirst As Boolean = True
    Friend _CanTransmit As Boolean = True
    Friend _ep As Net.IPEndPoint
    Public Event ReceiveFirstPackage As IFilterSource.ReceiveFirstPackageEventHandler Implements IFilterSource.ReceiveFirstPackage
    Public Sub New(ByVal sourceIPEndPoint As Net.IPEndPoint)
        _sourceIPEndPoint = sourceIPEndPoint
    End Sub
    Public Function IsFilterPassed(ByVal ep As System.Net.IPEndPoint) As Boolean Implements IMediaFilter.IsFilterPassed
        ' The first packet passes whatever its source is. Its endpoint is stored and announced
        ' through ReceiveFirstPackage.
        If _IsFirst Then
            Log.Information("第一次接收到从本体发来的消息包，更新自己的IP地址")
            _IsFirst = False
            _ep = ep
            _CanTransmit = True
            RaiseEvent ReceiveFirstPackage(Me, ep)
            Return True
        Else
            If _ep.Equals(ep) Then
                Return True
            Else
                Return False
            End If
        End If
    End Function

    Public ReadOnly Property CanTransmit() As Boolean Implements IMediaFilter.CanTransmit
        Get
            Return _CanTransmit
        End Get
    End Property
    ''' <summary>
    ''' Nothing until the first packet has been filtered.
    ''' </summary>
    Public ReadOnly Property RtpIPEndPoint() As Net.IPEndPoint Implements IMediaFilter.RtpIPEndPoint
        Get
            Return _ep
        End Get
    End Property
    Dim _sourceIPEndPoint As Net.IPEndPoint
    Public ReadOnly Property SourceIPEndPoint() As Net.IPEndPoint Implements IMediaFilter.SourceIPEndPoint
        Get
            Return _sourceIPEndPoint
        End Get
    End Property
End Class
