Imports Rallavan.Framework
Imports Dordaza.Sip.SystemFrameworks

Public Class PortManager

    ''' <summary>
    ''' Shared free-port pool; it is created only in Init, so Init must run before GetPort or
    ''' RecyclablePort is called.
    ''' </summary>
    Private Shared _portQueue As Queue(Of Integer)
    Private Shared _MinPort As Integer = 20000
    Private Shared _MaxPort As Integer = 20030
    Private Shared _lock As New Object
    Public Shared Sub Init()
        _MinPort = RtpRuntime.MinPort
        _MaxPort = RtpRuntime.MaxPort
        _portQueue = New Queue(Of Integer)
        Fill(_portQueue)
    End Sub
    Private Shared Sub Fill(ByVal queue As Queue(Of Integer))
        ' Only every second port is pooled. For example, with MinPort 20000 and MaxPort 20030 the
        ' count is 31 \ 2 = 15, giving 20000, 20002 … 20028, so 20030 itself is not handed out.
        Dim count As Integer = (_MaxPort - _MinPort + 1) \ 2
        Dim array(count - 1) As Integer
        Dim item As Integer = 0
        For item = 0 To count - 1
            array(item) = _MinPort + item * 2
        Next

        ' The array returned by RandomOrder replaces the ascending one, and the queue hands out
        ' ports in that returned order.
        Dim r As New RandomOrder(Of Integer)
        array = r.GetRandomArray(array)

        _portQueue.Clear()
        For item = 0 To count - 1
            _portQueue.Enqueue(array(item))
        Next
        ' After the loop, item equals count, so the log shows how many ports were queued.
        Log.Information("输出随机数组,共计:" & item.ToString)
    End Sub
    Private Shared Sub Swap(ByVal portArray As Integer(), ByVal ip1 As Integer, ByVal ip2 As Integer)
        Dim t As Integer = 0
        t = portArray(ip1)
        portArray(ip1) = portArray(ip2)
        portArray(ip2) = t
    End Sub

    ''' <summary>
    ''' Ports are removed from the front under the shared lock; an exception is thrown when none are
    ''' left.
    ''' </summary>
    Public Shared Function GetPort() As Integer
        Dim port As Integer = 0
        SyncLock _lock
            If _portQueue.Count > 0 Then
                port = _portQueue.Dequeue()
            Else
                Throw New Exception("RTP端口资源已经不足")
            End If
            Return port

        End SyncLock

    End Function
    ''' <summary>
    ''' The port goes to the back of the queue with no duplicate check, so a port returned twice can
    ''' later be handed out twice.
    ''' </summary>
    Public Shared Sub RecyclablePort(ByVal port As Integer)
        SyncLock _lock
            _portQueue.Enqueue(port)
        End SyncLock
    End Sub
End Class
