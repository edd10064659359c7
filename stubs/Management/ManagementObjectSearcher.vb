' Stand-in for WMI: System.Management.ManagementObjectSearcher with only what RouteTable calls, for
' the non-Windows build. "SELECT * FROM Win32_IP4RouteTable" gives a row for each IPv4 route of
' this machine's routing table (/proc/net/route), and one for the network of each IPv4 address
' of its loopback interface, as the Windows table lists it: Destination, Mask, NextHop,
' InterfaceIndex.
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation

Public Class ManagementObjectSearcher
    Private _query As String

    Public Sub New(ByVal queryString As String)
        _query = queryString
    End Sub

    Public Function [Get]() As ManagementObjectCollection
        If Not _query.EndsWith("FROM Win32_IP4RouteTable", StringComparison.OrdinalIgnoreCase) Then
            Throw New NotSupportedException(_query)
        End If
        Dim rows As New List(Of ManagementObject)
        For Each line As String In File.ReadAllLines("/proc/net/route").Skip(1)
            Dim fields As String() = line.Split(New Char() {ControlChars.Tab, " "c}, StringSplitOptions.RemoveEmptyEntries)
            rows.Add(Row(ToAddress(fields(1)), ToAddress(fields(2)), ToAddress(fields(7)), fields(0)))
        Next
        ' Linux keeps the loopback network in its local table, which /proc/net/route leaves out.
        For Each adapter As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
            If adapter.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then Continue For
            For Each address As UnicastIPAddressInformation In adapter.GetIPProperties().UnicastAddresses
                If address.Address.AddressFamily <> Sockets.AddressFamily.InterNetwork Then Continue For
                Dim network As Byte() = address.Address.GetAddressBytes()
                Dim mask As Byte() = address.IPv4Mask.GetAddressBytes()
                For i As Integer = 0 To 3
                    network(i) = network(i) And mask(i)
                Next
                rows.Add(Row(New IPAddress(network).ToString(), "0.0.0.0", address.IPv4Mask.ToString(), adapter.Name))
            Next
        Next
        Return New ManagementObjectCollection(rows)
    End Function

    Private Shared Function Row(ByVal destination As String, ByVal nextHop As String, ByVal mask As String, ByVal interfaceName As String) As ManagementObject
        Dim ret As New ManagementObject()
        ret.Properties("Destination") = destination
        ret.Properties("NextHop") = nextHop
        ret.Properties("Mask") = mask
        ret.Properties("InterfaceIndex") = CInt(File.ReadAllText("/sys/class/net/" & interfaceName & "/ifindex"))
        Return ret
    End Function

    ' The table holds each address as a hexadecimal number in the machine's byte order.
    Private Shared Function ToAddress(ByVal hex As String) As String
        Return New IPAddress(Convert.ToInt64(hex, 16)).ToString()
    End Function
End Class

Public Class ManagementObjectCollection
    Implements IEnumerable(Of ManagementObject)

    Private _rows As List(Of ManagementObject)

    Friend Sub New(ByVal rows As List(Of ManagementObject))
        _rows = rows
    End Sub

    Public Function GetEnumerator() As IEnumerator(Of ManagementObject) Implements IEnumerable(Of ManagementObject).GetEnumerator
        Return _rows.GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class

Public Class ManagementObject
    Friend Properties As New Dictionary(Of String, Object)

    Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
        Get
            Return Properties(propertyName)
        End Get
    End Property
End Class
