Imports System.Net
Imports System.Net.NetworkInformation
Imports Dordaza.Sip.SystemFrameworks.Windows
Imports Xunit

''' <summary>
''' The route table of this machine, read through the WMI stand-in on Linux.
''' </summary>
Public Class RouteTableTests
    Private Shared Function LocalAddresses() As IEnumerable(Of IPAddress)
        Return NetworkInterface.GetAllNetworkInterfaces().SelectMany(Function(n) n.GetIPProperties().UnicastAddresses.Select(Function(a) a.Address))
    End Function

    <Fact>
    Public Sub BestLocalAddressIsAnAddressOfThisMachine()
        ' First throws when the machine has no non-loopback IPv4 address, so this test needs one.
        ' The answer only has to be one of the machine's own addresses, not a particular one.
        Dim outside As IPAddress = LocalAddresses().First(Function(a) a.AddressFamily = Sockets.AddressFamily.InterNetwork AndAlso Not IPAddress.IsLoopback(a))
        Dim local As IPAddress = RouteTable.GetBestLocalIPAddressEx(outside)
        Assert.Contains(local, LocalAddresses())
        Assert.Equal(IPAddress.Loopback, RouteTable.GetBestLocalIPAddressEx(IPAddress.Loopback))
    End Sub

    <Fact>
    Public Sub RouteItemMatchesByMaskAndAnswersLoopbackWithTheRemoteAddress()
        Dim item As New RouteItem()
        item.Destination = IPAddress.Parse("127.0.0.0")
        item.NetMask = IPAddress.Parse("255.0.0.0")
        ' For a route on the loopback interface, the test expects GetInterface to return the
        ' remote address itself rather than an adapter address.
        item.InterfaceIndex = NetworkInterface.LoopbackInterfaceIndex
        Assert.True(item.Match(IPAddress.Parse("127.0.0.5")))
        Assert.False(item.Match(IPAddress.Parse("128.0.0.5")))
        Assert.Equal(IPAddress.Parse("127.0.0.5"), item.GetInterface(IPAddress.Parse("127.0.0.5")))
    End Sub

    Private Shared Function Adapter(ParamArray addresses As String()) As NetInterface
        Dim item As New NetInterface()
        For Each address As String In addresses
            Dim entry As New IPAddressEntry()
            entry.IPAddress = address
            entry.SubMask = "255.255.255.0"
            item.IPAddress.Add(entry)
        Next
        Return item
    End Function

    <Fact>
    Public Sub NetInterfacePicksTheAddressTowardTheNextHop()
        Dim twoNets As NetInterface = Adapter("10.0.1.5", "10.0.2.5")
        Assert.Equal(IPAddress.Parse("10.0.2.5"), twoNets.GetLocalIPAddress("10.0.2.5"))
        Assert.Equal(IPAddress.Parse("10.0.2.5"), twoNets.GetLocalIPAddress("10.0.2.1"))
        ' With two addresses and no subnet match the answer is Nothing. A single address is
        ' returned even outside its subnet, and an adapter with no addresses gives loopback.
        Assert.Null(twoNets.GetLocalIPAddress("10.0.3.1"))
        Assert.Equal(IPAddress.Parse("10.0.1.5"), Adapter("10.0.1.5").GetLocalIPAddress("10.0.3.1"))
        Assert.Equal(IPAddress.Loopback, Adapter().GetLocalIPAddress("10.0.3.1"))
    End Sub
End Class
