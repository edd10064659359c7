Imports System.IO
Imports System.Net.Sockets
Imports Dordaza.Sip.SystemFrameworks

''' <summary>
''' Wraps one bound UDP socket that receives datagrams continuously. While started, it can record
''' them to a file and forwards each datagram to a paired channel's Send once the media source's
''' filter accepts the sender.
''' </summary>
Public Class RtpChannel
    Implements IDisposable
    Private m_udpRtpListener As UdpClient
    Private m_ep As Net.IPEndPoint
    Private m_receiveCallBack As AsyncCallback
    Private m_IsListening As Boolean = False
    Private m_RemoteRTPChannel As RtpChannel
    Private _IsFilterPassed As Boolean = False
    Private _remoteIpEndPoint As Net.IPEndPoint
    Private _IsCanTransmit As Boolean = False
    Private WithEvents m_MediaSource As IMediaFilter
    Private _recordFile As FileStream
    Private _storeId As String = Nothing
    Private _isRecord As Boolean = False
    Private _writer As BinaryWriter
    Private _timestampCounter As TimestampCounter
    ''' <summary>
    ''' Set at construction and on every completed receive, including empty datagrams, and read
    ''' under _lock because receive callbacks run on other threads.
    ''' </summary>
    Private _lastReceiveDataDate As Date = Date.Now
    Private _lock As New Object
    Public ReadOnly Property LastReceiveDataDate() As DateTime
        Get
            SyncLock _lock
                Return _lastReceiveDataDate
            End SyncLock
        End Get
    End Property
    Public Property IsRecord() As Boolean
        Get
            Return _isRecord
        End Get
        Set(ByVal value As Boolean)
            _isRecord = value
        End Set
    End Property
    Public Property StoreId() As String
        Get
            Return _storeId
        End Get
        Set(ByVal value As String)
            ' A file is opened only when IsRecord is already true, so IsRecord must be set before
            ' StoreId. FileMode.CreateNew throws if Store\<id>.vvn already exists.
            _storeId = value
            If _isRecord Then
                Dim recordPath As String = "Store\" & _storeId & ".vvn"
                _recordFile = New FileStream(recordPath, FileMode.CreateNew, FileAccess.Write)
                _writer = New BinaryWriter(_recordFile)
            End If
        End Set
    End Property
    Public ReadOnly Property TerminalEndPoint() As Net.IPEndPoint
        Get
            Return m_MediaSource.RtpIPEndPoint
        End Get
    End Property
    Public WriteOnly Property RemoteRTPChannel() As RtpChannel
        Set(ByVal value As RtpChannel)
            m_RemoteRTPChannel = value
        End Set
    End Property

    ''' <summary>
    ''' The first receive starts here, but Init leaves m_IsListening false, so datagrams that arrive
    ''' before Start are neither recorded nor forwarded.
    ''' </summary>
    Sub New(ByVal ip As Net.IPAddress, ByVal port As Integer)
        m_ep = New Net.IPEndPoint(ip, port)
        m_udpRtpListener = New UdpClient(m_ep)
        m_receiveCallBack = New AsyncCallback(AddressOf ReceiveCallback)
        Dim inValue As Byte()
        Dim outValue As Byte()
        inValue = New Byte() {Convert.ToByte(False)}
        outValue = Nothing
        Try
            ' The input byte is False, so an unreachable peer from an earlier send is not reported
            ' as an error on the next receive.
            m_udpRtpListener.Client.IOControl(-1744830452, inValue, outValue)
        Catch ex As SocketException
            ' SIO_UDP_CONNRESET exists on Windows only; elsewhere the channel works without it.
        End Try
        m_udpRtpListener.BeginReceive(m_receiveCallBack, Me)
        Init()
    End Sub
    ''' <summary>
    ''' Clears only the pairing, filter and transmit state. The socket, its receive loop and any
    ''' recording file are left as they are.
    ''' </summary>
    Friend Sub Init()
        m_IsListening = False
        m_RemoteRTPChannel = Nothing
        _IsFilterPassed = False
        _remoteIpEndPoint = Nothing
        _IsCanTransmit = False
        m_MediaSource = Nothing
    End Sub

    Public Sub Start()
        Try

            m_IsListening = True
            Log.Information("rtp Start" & m_ep.ToString)
            ' Recording timestamps count from this point. process_Recorder runs only while
            ' listening, so the counter exists whenever it is read.
            Me._timestampCounter = New TimestampCounter()
        Catch ex As Exception
            Log.LogError(ex)
        End Try

    End Sub

    Public WriteOnly Property MediaSource() As IMediaFilter
        Set(ByVal value As IMediaFilter)
            m_MediaSource = value
        End Set
    End Property
    Public ReadOnly Property IpEndPoint() As Net.IPEndPoint
        Get
            Return m_ep
        End Get
    End Property
    ''' <summary>
    ''' Closes the recording and stops forwarding. The socket stays open and the receive loop keeps
    ''' running, but it drops data until Start is called again.
    ''' </summary>
    Public Sub StopListening()
        Try
            If _isRecord Then
                If Not _writer Is Nothing Then
                    _writer.Flush()
                    _writer.Close()
                End If
                _recordFile.Close()
                _isRecord = False
            End If
        Catch ex As Exception
            Log.LogError(ex)
        End Try
        m_IsListening = False
        Log.Information("Stop")
    End Sub

    Private Sub ReceiveCallback(ByVal ar As IAsyncResult)
        Dim failureCount As Integer
        Dim receiveBuf As Byte() = Nothing
        Dim ep As Net.IPEndPoint = Nothing
        Dim channel As RtpChannel
        channel = CType(ar.AsyncState, RtpChannel)
        Try
            ' EndReceive fills ep with the sender. On an error, receiveBuf stays Nothing and the
            ' code skips straight to re-arming.
            receiveBuf = channel.m_udpRtpListener.EndReceive(ar, ep)
            SyncLock _lock
                _lastReceiveDataDate = Now
            End SyncLock
        Catch sockerr As SocketException
            If sockerr.ErrorCode <> SocketError.ConnectionReset Then
                Log.LogError(sockerr)
            End If
        Catch ex As Exception
            Log.LogError(ex)
        End Try
        If Not receiveBuf Is Nothing Then
            If receiveBuf.Length > 0 Then
                Try
                    If channel.m_IsListening Then
                        process_Recorder(receiveBuf, receiveBuf.Length)
                        If Not channel.m_MediaSource Is Nothing Then
                            ' A sender accepted by the filter becomes the reply target that this
                            ' channel's Send uses. If no paired channel was set, the
                            ' NullReferenceException is caught and logged below.
                            If channel.m_MediaSource.IsFilterPassed(ep) Then
                                channel._remoteIpEndPoint = ep
                                channel._IsFilterPassed = True
                                channel.m_RemoteRTPChannel.Send(receiveBuf)
                            End If
                        End If
                    End If
                Catch sockerr As SocketException
                    If sockerr.ErrorCode <> SocketError.ConnectionReset Then
                        Log.LogError(sockerr)
                    End If
                Catch ex As Exception
                    Log.LogError(ex)
                End Try
            End If
        End If
' Each failed BeginReceive adds one to failureCount and retries. failureCount is local to this
' callback, so after 10 failures in a row the channel stops receiving for good.
Re:
        ' A disposed channel has closed its socket, so its receive is not started again.
        If failureCount < 10 AndAlso Not channel.disposedValue Then
            Try
                channel.m_udpRtpListener.BeginReceive(m_receiveCallBack, channel)
            Catch exerr As SocketException
                failureCount += 1
                If exerr.ErrorCode <> SocketError.ConnectionReset Then '' 连接已断开
                    Log.LogError(exerr)
                End If
                GoTo Re
            Catch ex As Exception
                failureCount += 1
                Log.LogError(ex)
                GoTo Re
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Until _IsCanTransmit latches, packets go to SourceIPEndPoint whenever CanTransmit is false,
    ''' even when not listening. The first call with CanTransmit true latches it, and from then on
    ''' packets go only to the learned _remoteIpEndPoint, and only while listening. Without a media
    ''' source, packets are dropped before the latch.
    ''' </summary>
    Public Sub Send(ByVal buf As Byte())
        Try
            If _IsCanTransmit = False Then
                If (Not m_MediaSource Is Nothing) Then
                    If m_MediaSource.CanTransmit Then
                        _IsCanTransmit = True
                        If m_IsListening Then
                            If Not _remoteIpEndPoint Is Nothing Then
                                m_udpRtpListener.BeginSend(buf, buf.Length, _remoteIpEndPoint, Nothing, Nothing)
                            End If
                        End If
                    Else
                        m_udpRtpListener.BeginSend(buf, buf.Length, m_MediaSource.SourceIPEndPoint, Nothing, Nothing)
                    End If
                End If

            Else
                If m_IsListening Then
                    If Not _remoteIpEndPoint Is Nothing Then
                        m_udpRtpListener.BeginSend(buf, buf.Length, _remoteIpEndPoint, Nothing, Nothing)
                    End If
                End If
            End If


        Catch socketex As SocketException
            If socketex.ErrorCode <> SocketError.ConnectionReset Then
                Log.LogError(socketex)
            End If

        Catch ex As Exception
            Log.LogError(ex)
        End Try
    End Sub
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only the socket is closed here; the recording file is closed by StopListening.
        ' disposedValue also stops ReceiveCallback from re-arming.
        If Not Me.disposedValue Then
            If disposing Then
                m_udpRtpListener.Close()
            End If
        End If
        Me.disposedValue = True
    End Sub
    ''' <summary>
    ''' Each record is a UInt32 of elapsed milliseconds, an Int32 length and the payload, written
    ''' little-endian. For example, a 172-byte packet 40 ms after Start writes 40, then 172, then
    ''' 172 bytes, which is 180 bytes in all.
    ''' </summary>
    Private Sub process_Recorder(ByVal buf As Byte(), ByVal count As Integer)
        If _isRecord Then
            Try

                Dim timestamp As UInt32 = _timestampCounter.GetElapsedMilliseconds()
                _writer.Write(timestamp)
                _writer.Write(count)
                _writer.Write(buf, 0, count)
            Catch ex As Exception
                Log.LogError(ex)
            End Try

        End If
    End Sub
#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
