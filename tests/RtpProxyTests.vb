Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports Dordaza.RTP.Common
Imports Dordaza.Rtp.Service
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The relay service published in this process on 127.0.0.1 as its host does, and reached as the
''' SIP server reaches it: a Remoting proxy of IRtpProxyControl.
''' </summary>
Public Class RtpProxyFixture
    Public ReadOnly Proxy As IRtpProxyControl

    Public Sub New()
        ' Each run gets a fresh temporary working directory. The recording test looks for the
        ' service's file under a relative Store folder, so it finds that file here.
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "rtp-" & Guid.NewGuid().ToString("N"))).FullName
        Dim service As New RtpProxyService()
        service.Start()
        ' The service runs in this process, but the tests reach it only through this Remoting
        ' proxy. Proxy.Start is called over that channel before any session is made.
        Proxy = CType(Activator.GetObject(GetType(IRtpProxyControl), "tcp://127.0.0.1:18090/RtpProxySystem"), IRtpProxyControl)
        Proxy.Start()
    End Sub
End Class

''' <summary>
''' The fixture is built once and shared by every test in this class, so each test releases the
''' sessions it creates to leave ports free for the next.
''' </summary>
Public Class RtpProxyTests
    Implements IClassFixture(Of RtpProxyFixture)

    Private _proxy As IRtpProxyControl

    Public Sub New(ByVal fixture As RtpProxyFixture)
        _proxy = fixture.Proxy
    End Sub

    ''' <summary>
    ''' Binding port 0 on loopback lets the system pick a free port. The 3 s receive timeout turns a
    ''' packet the relay never delivers into a SocketException instead of a hang.
    ''' </summary>
    Private Shared Function NewUA() As UdpClient
        Dim ua As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
        ua.Client.ReceiveTimeout = 3000
        Return ua
    End Function

    Private Shared Function ClientOf(ByVal tags As String, ByVal ua As UdpClient) As UAClient
        Dim ep As IPEndPoint = CType(ua.Client.LocalEndPoint, IPEndPoint)
        Return New UAClient(tags, New MediaData() {New MediaData("audio", "PCMU", ep.Address.ToString(), ep.Port)})
    End Function

    ''' <summary>
    ''' Passing text.Length as the byte count holds because ASCII encodes one byte per character.
    ''' The sink's first datagram is returned, whoever sent it.
    ''' </summary>
    Private Shared Function Relay(ByVal source As UdpClient, ByVal target As IPEndPoint, ByVal sink As UdpClient, ByVal text As String) As String
        source.Send(System.Text.Encoding.ASCII.GetBytes(text), text.Length, target)
        Dim from As IPEndPoint = Nothing
        Return System.Text.Encoding.ASCII.GetString(sink.Receive(from))
    End Function

    ''' <summary>
    ''' Sends one byte from the UA that is about to receive, then waits 200 ms so the relay has
    ''' handled it before the next send. The sending side of each Relay needs no latch, because its
    ''' own send comes first.
    ''' </summary>
    Private Shared Sub Latch(ByVal ua As UdpClient, ByVal target As IPEndPoint)
        ua.Send(New Byte() {0}, 1, target)
        Thread.Sleep(200)
    End Sub

    ''' <summary>
    ''' An offset of 1 gives the port after the even RTP port, which the tests use as the RTCP relay
    ''' endpoint.
    ''' </summary>
    Private Shared Function EndPointOf(ByVal media As MirrorMediaData, Optional ByVal offset As Integer = 0) As IPEndPoint
        Return New IPEndPoint(IPAddress.Parse(media.PublicIP), media.Port + offset)
    End Function

    <Fact>
    Public Sub RelaysRtpAndRtcpBothWaysAndReturnsThePortsOnRelease()
        Dim callerRtp As UdpClient = NewUA(), calledRtp As UdpClient = NewUA()
        Dim callerRtcp As UdpClient = NewUA(), calledRtcp As UdpClient = NewUA()
        ' Each update of the same call id adds one side and returns the relay endpoint that
        ' delivers to that side, so toCaller is where the called UA sends.
        Dim toCaller As MirrorMediaData = _proxy.UpdateRtpSession("call-1", ClientOf("caller", callerRtp))(0)
        Dim toCalled As MirrorMediaData = _proxy.UpdateRtpSession("call-1", ClientOf("called", calledRtp))(0)

        For Each media As MirrorMediaData In {toCaller, toCalled}
            Assert.Equal("127.0.0.1", media.PublicIP)
            Assert.InRange(media.Port, _proxy.MinPort, _proxy.MaxPort)
            Assert.Equal(0, media.Port Mod 2)
        Next
        Assert.Equal(21099, _proxy.MaxPort)

        ' The called UA sends to the caller's relay endpoints and the caller to the called's.
        Latch(callerRtp, EndPointOf(toCalled))
        Assert.Equal("from called", Relay(calledRtp, EndPointOf(toCaller), callerRtp, "from called"))
        Assert.Equal("from caller", Relay(callerRtp, EndPointOf(toCalled), calledRtp, "from caller"))
        ' No UAClient names the port of callerRtcp, so this latch is the only packet the relay has
        ' seen from it before it must deliver to it.
        Latch(callerRtcp, EndPointOf(toCalled, 1))
        Assert.Equal("rtcp called", Relay(calledRtcp, EndPointOf(toCaller, 1), callerRtcp, "rtcp called"))
        Assert.Equal("rtcp caller", Relay(callerRtcp, EndPointOf(toCalled, 1), calledRtcp, "rtcp caller"))

        _proxy.ReleaseRtpSession("call-1")
        Dim again As MirrorMediaData = _proxy.UpdateRtpSession("call-2", ClientOf("caller", callerRtp))(0)
        Dim againCalled As MirrorMediaData = _proxy.UpdateRtpSession("call-2", ClientOf("called", calledRtp))(0)
        ' Sorting both pairs ignores which side gets which port. The second call must reuse
        ' exactly the two ports the released call held.
        Assert.Equal({toCaller.Port, toCalled.Port}.OrderBy(Function(p) p), {again.Port, againCalled.Port}.OrderBy(Function(p) p))
        _proxy.ReleaseRtpSession("call-2")
    End Sub

    ''' <summary>
    ''' Two texts, the prefix and a number, with one String.GetHashCode.
    ''' </summary>
    Friend Shared Function TextsWithOneHashCode(ByVal prefix As String) As String()
        ' Stores each hash of prefix & i in turn until one repeats, then returns the earlier text
        ' with that hash and the new one. Over 32-bit hashes, the birthday bound puts this at tens
        ' of thousands of tries.
        Dim seen As New Dictionary(Of Integer, String)
        Dim i As Integer = 0
        Do Until seen.ContainsKey((prefix & i).GetHashCode())
            seen((prefix & i).GetHashCode()) = prefix & i
            i += 1
        Loop
        Return {seen((prefix & i).GetHashCode()), prefix & i}
    End Function

    <Fact>
    Public Sub SessionsWhoseIdsShareAHashCodeStaySeparate()
        Dim ids As String() = TextsWithOneHashCode("call")
        Dim first As String = ids(0), second As String = ids(1)
        Dim caller As UdpClient = NewUA(), called As UdpClient = NewUA()
        Dim toCaller As MirrorMediaData = _proxy.UpdateRtpSession(first, ClientOf("caller", caller))(0)
        Dim toCalled As MirrorMediaData = _proxy.UpdateRtpSession(first, ClientOf("called", called))(0)
        ' A second session whose id collides by hash is created and released. The first session
        ' must still relay afterwards, so sessions have to be told apart by the whole id.
        _proxy.UpdateRtpSession(second, ClientOf("caller", NewUA()))
        _proxy.ReleaseRtpSession(second)
        Latch(caller, EndPointOf(toCalled))
        Assert.Equal("still relayed", Relay(called, EndPointOf(toCaller), caller, "still relayed"))
        _proxy.ReleaseRtpSession(first)
    End Sub

    <Fact>
    Public Sub PingAnswersTheNextNumberAndTimeoutListsOnlySilentConfirmedSessions()
        Assert.Equal(42, _proxy.Ping(41))
        Dim ua As UdpClient = NewUA()
        ' silent gets both sides but never sees a packet, early gets only one side, and active
        ' gets both sides plus a packet after the sleep.
        _proxy.UpdateRtpSession("silent", ClientOf("a", ua))
        _proxy.UpdateRtpSession("silent", ClientOf("b", ua))
        _proxy.UpdateRtpSession("early", ClientOf("a", ua))
        Dim active As MirrorMediaData = _proxy.UpdateRtpSession("active", ClientOf("a", ua))(0)
        _proxy.UpdateRtpSession("active", ClientOf("b", ua))
        ' The 2 s sleep lets every session go quiet past the limit of 1 passed below. Only then
        ' does the latch send active a packet, just before the query.
        Thread.Sleep(2000)
        Latch(ua, EndPointOf(active))

        Dim list As IList(Of String) = _proxy.GetAllTimeoutSessionList(1)
        Assert.Contains("silent", list)
        Assert.DoesNotContain("active", list)
        Assert.DoesNotContain("early", list)
        For Each id As String In {"silent", "early", "active"}
            _proxy.ReleaseRtpSession(id)
        Next
    End Sub

    <Fact>
    Public Sub RecordedSessionWritesItsPacketsToTheStore()
        Dim caller As UdpClient = NewUA(), called As UdpClient = NewUA()
        Dim storeId As String = Guid.NewGuid().ToString("N")
        Dim recorded As UAClient = ClientOf("caller", caller)
        recorded.IsRecord = True
        recorded.StoreId = storeId
        Dim toCaller As MirrorMediaData = _proxy.UpdateRtpSession("rec", recorded)(0)
        _proxy.UpdateRtpSession("rec", ClientOf("called", called))
        ' Only the called UA sends, with no latch first, so these two payloads are the only
        ' packets the recorded session should store. Each 100 ms pause lets one be handled before
        ' the next send or the release.
        For Each text As String In {"one", "three"}
            called.Send(System.Text.Encoding.ASCII.GetBytes(text), text.Length, EndPointOf(toCaller))
            Thread.Sleep(100)
        Next
        _proxy.ReleaseRtpSession("rec")

        ' Store is relative to the working directory the fixture set. Each record is a 32-bit
        ' value the test skips, then a 32-bit length, then the payload bytes, and the file must
        ' end right after the second record.
        Using reader As New BinaryReader(File.OpenRead(Path.Combine("Store", storeId & ".vvn")))
            For Each text As String In {"one", "three"}
                reader.ReadUInt32()
                Assert.Equal(text.Length, reader.ReadInt32())
                Assert.Equal(text, System.Text.Encoding.ASCII.GetString(reader.ReadBytes(text.Length)))
            Next
            Assert.Equal(reader.BaseStream.Length, reader.BaseStream.Position)
        End Using
    End Sub

    <Fact>
    Public Sub ReInviteKeepsTheSessionAndStopThenStartServesAgain()
        Dim caller As UdpClient = NewUA(), called As UdpClient = NewUA()
        Dim before As MirrorMediaData = _proxy.UpdateRtpSession("reinvite", ClientOf("caller", caller))(0)
        Dim beforeCalled As MirrorMediaData = _proxy.UpdateRtpSession("reinvite", ClientOf("called", called))(0)
        Latch(caller, EndPointOf(beforeCalled))
        Assert.Equal("before", Relay(called, EndPointOf(before), caller, "before"))
        _proxy.ReInviteRtpSession("reinvite")
        ' Re-inviting an unknown id must not throw.
        _proxy.ReInviteRtpSession("unknown")
        ' After a re-invite, the caller's update gets the same relay port back, and relaying then
        ' goes on in both directions.
        Assert.Equal(before.Port, _proxy.UpdateRtpSession("reinvite", ClientOf("caller", caller))(0).Port)
        _proxy.UpdateRtpSession("reinvite", ClientOf("called", called))
        Latch(caller, EndPointOf(beforeCalled))
        Assert.Equal("to caller", Relay(called, EndPointOf(before), caller, "to caller"))
        Assert.Equal("to called", Relay(caller, EndPointOf(beforeCalled), called, "to called"))

        _proxy.Stop()
        ' /proc/net/udp lists each bound UDP socket by local address and port in hex, so this
        ' checks that no loopback socket still holds the old relay port after Stop.
        Assert.DoesNotContain(String.Format("0100007F:{0:X4}", before.Port), File.ReadAllText("/proc/net/udp"))
        ' An update made while stopped must not get the old port. The session it creates is
        ' released with the others at the end.
        Dim fresh As MirrorMediaData = _proxy.UpdateRtpSession("reinvite", ClientOf("caller", caller))(0)
        Assert.NotEqual(before.Port, fresh.Port)
        _proxy.Start()
        Dim toCaller As MirrorMediaData = _proxy.UpdateRtpSession("after-start", ClientOf("caller", caller))(0)
        Dim toCalled As MirrorMediaData = _proxy.UpdateRtpSession("after-start", ClientOf("called", called))(0)
        Latch(caller, EndPointOf(toCalled))
        Assert.Equal("again", Relay(called, EndPointOf(toCaller), caller, "again"))
        For Each id As String In {"reinvite", "after-start"}
            _proxy.ReleaseRtpSession(id)
        Next
    End Sub
End Class
