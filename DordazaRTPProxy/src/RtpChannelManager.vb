' Keeps one shared pool of ready RTP/RTCP channel pairs, so callers can take a pair and hand it
' back instead of opening new sockets for each session. Init fills the pool once with portPoolNum
' pairs. GetRtpPackage takes a pair from the queue, or builds a fresh one when the queue is empty.
' Recycle re-initialises a pair and queues it again. Every queue access goes through _lock on the
' single shared instance, and Release closes only the pairs sitting in the pool.
Imports System.Collections.Generic
Imports System.Net
Imports Dordaza.Sip.SystemFrameworks

Public Class RtpChannelManager

#Region "单例"
    Private Shared _manager As New RtpChannelManager
    Private Shared _IsInit As Boolean = False
    Private Shared _IsUPnP As Boolean = False


    ''' <summary>
    ''' Only the first call builds the pool; later calls are ignored until Release clears _IsInit.
    ''' </summary>
    Public Shared Sub Init(ByVal portPoolNum As Integer)
        If (Not _IsInit) Then
            _manager.InitializeInternal(portPoolNum)
            _IsInit = True
        End If
    End Sub

    Public Shared Sub Recycle(ByVal package As RtpChannelPackage)
        _manager.RecycleChannel(package)

    End Sub


    Public Shared Function GetRtpPackage() As RtpChannelPackage
        Return _manager.GetRtpChannels
    End Function

#End Region

    Private _lock As New Object
    Private _queue As Queue(Of RtpChannelPackage)

    Private Sub New()

    End Sub


    ''' <summary>
    ''' Both channels are re-initialised before the package is queued; if Init throws, the error is
    ''' logged and the package does not go back into the pool.
    ''' </summary>
    Public Sub RecycleChannel( _
            ByVal package As RtpChannelPackage)
        SyncLock (_lock)
            Try
                package.Init()
                _queue.Enqueue(package)
            Catch ex As Exception
                Log.LogError(ex)
            End Try
        End SyncLock

        If _IsUPnP Then
            Try
            Catch ex As Exception
                Log.LogError(ex)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' The pool is read under the lock, but a new package is built outside it, so an empty pool
    ''' never blocks. A newly built package gets its port from PortManager, and Init is not called
    ''' on its channels here, unlike the packages built by InitializeInternal.
    ''' </summary>
    Public Function GetRtpChannels() As RtpChannelPackage
        Dim package As RtpChannelPackage = Nothing
        SyncLock _lock
            If (_queue.Count > 0) Then
                package = _queue.Dequeue
            End If
        End SyncLock

        If package Is Nothing Then
            package = CreateRtpChannelPackage()
        End If

        If _IsUPnP Then
            Try
            Catch ex As Exception
                Log.LogError(ex)
            End Try
        End If

        Return package
    End Function

    Private Function CreateRtpChannelPackage() As RtpChannelPackage
        Dim package As New RtpChannelPackage
        Dim port As Integer = PortManager.GetPort()
        ' RTP uses the port PortManager returns and RTCP the next one, so port 20000 gives 20000
        ' and 20001; LocalEndPoint matches the RTP side.
        package.RtpChannel = New RtpChannel(RtpRuntime.PublicIP, port)
        package.RtcpChannel = New RtpChannel(RtpRuntime.PublicIP, port + 1)
        package.LocalEndPoint = New IPEndPoint(RtpRuntime.PublicIP, port)
        Return package
    End Function

    Public Sub InitializeInternal(ByVal portPoolNum As Integer)
        PortManager.Init()

        _queue = New Queue(Of RtpChannelPackage)
        ' A package whose channel Init throws is logged and left out, so the pool can hold fewer
        ' than portPoolNum entries; a portPoolNum of zero or less leaves it empty.
        For index As Integer = 0 To portPoolNum - 1
            Dim package As RtpChannelPackage = CreateRtpChannelPackage()
            SyncLock _lock
                Try
                    package.RtcpChannel.Init()
                    package.RtpChannel.Init()
                    _queue.Enqueue(package)
                Catch ex As Exception
                    Log.LogError(ex)
                End Try
            End SyncLock
        Next
    End Sub

    Public Shared Sub Release()
        _manager.ReleaseInternal()
    End Sub

    ''' <summary>
    ''' Only packages sitting in the pool stop listening and close their sockets; ones handed out
    ''' are untouched. Clearing _IsInit lets Init build the pool again on the freed ports.
    ''' </summary>
    Public Sub ReleaseInternal()
        SyncLock _lock
            Dim array As New List(Of RtpChannelPackage)(_queue.ToArray)
            For Each item As RtpChannelPackage In array
                item.RtpChannel.StopListening()
                item.RtcpChannel.StopListening()
                item.RtpChannel.Dispose()
                item.RtcpChannel.Dispose()
            Next
            _queue.Clear()
        End SyncLock
        _IsInit = False
    End Sub
End Class
