Imports System.Net.NetworkInformation
Imports System.Net.Sockets

''' <summary>
''' The machine's adapters by their interface index, each with its IPv4 addresses, masks and gateway.
''' </summary>
Friend Class IPHelper
    Friend Shared Function GetAdapters() As Dictionary(Of Long, NetInterface)
        Dim ret As New Dictionary(Of Long, NetInterface)
        For Each adapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            Dim props As IPInterfaceProperties = adapter.GetIPProperties()
            ' Adapters without IPv4 are skipped before GetIPv4Properties is asked for their index.
            If Not adapter.Supports(NetworkInterfaceComponent.IPv4) Then Continue For
            Dim item As New NetInterface()
            item.InterfaceIndex = props.GetIPv4Properties().Index
            Dim gateway As String = Nothing
            ' If several IPv4 gateways are listed, the last one wins; with none, DefaultGateway
            ' stays Nothing.
            For Each gw As GatewayIPAddressInformation In props.GatewayAddresses
                If gw.Address.AddressFamily = AddressFamily.InterNetwork Then gateway = gw.Address.ToString()
            Next
            For Each address As UnicastIPAddressInformation In props.UnicastAddresses
                If address.Address.AddressFamily <> AddressFamily.InterNetwork Then Continue For
                Dim entry As New IPAddressEntry()
                entry.IPAddress = address.Address.ToString()
                ' Each IPv4 address gets its own entry, and all of them share the adapter's single
                ' gateway.
                entry.SubMask = address.IPv4Mask.ToString()
                entry.DefaultGateway = gateway
                item.IPAddress.Add(entry)
            Next
            ' Indexer assignment rather than Add, so a repeated interface index replaces the
            ' earlier adapter instead of throwing.
            ret(item.InterfaceIndex) = item
        Next
        Return ret
    End Function
End Class
