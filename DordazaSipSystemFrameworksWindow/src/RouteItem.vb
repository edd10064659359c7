' Represents one IPv4 route row. Match tests whether an address masked by NetMask equals
' Destination. GetInterface looks up InterfaceIndex in RouteTable's shared adapter manager and
' asks that adapter for the local address toward NextHop. RouteTable builds items with the
' parameterless constructor and the property setters.
Imports System.Net

Public Class RouteItem
    Private _InterfaceIndex As Long
    Private _Destination As IPAddress
    Private _NextHop As String
    Private _Interface As IPAddress
    Private _NetMask As IPAddress
    Private Shared LoopbackIpAddress As IPAddress = IPAddress.Parse("127.0.0.1")

    Public Sub New(destination As String, mask As String, [interface] As String)
        ' Each string is parsed, so text that is not an address throws FormatException.
        Me.New(IPAddress.Parse(destination), IPAddress.Parse(mask), IPAddress.Parse([interface]))
    End Sub

    Public Sub New()
    End Sub
    Public Sub New(destination As IPAddress, mask As IPAddress, [interface] As IPAddress)
        _Destination = destination
        _Interface = [interface]
        _NetMask = mask
    End Sub

    Public Property InterfaceIndex() As Long
        Get
            Return _InterfaceIndex
        End Get
        Set(value As Long)
            _InterfaceIndex = value
        End Set
    End Property
    Public Property Destination() As IPAddress
        Get
            Return _Destination
        End Get
        Set(value As IPAddress)
            _Destination = value
        End Set
    End Property

    Public Property NextHop() As String
        Get
            Return _NextHop
        End Get
        Set(value As String)
            _NextHop = value
        End Set
    End Property

    Public Function GetInterface(remoteIP As IPAddress) As IPAddress
        ' Index 1 with no known adapter is treated as loopback. Any other unknown index leaves
        ' _Interface as the constructor or a previous call left it.
        Dim adapter As NetInterface = GetInterfaceByIndex(_InterfaceIndex)
        Dim ip As String = Nothing
        If adapter Is Nothing Then
            If _InterfaceIndex = 1 Then
                ip = "127.0.0.1"
                _Interface = IPAddress.Parse(ip)
            End If
        Else
            _Interface = adapter.GetLocalIPAddress(Me.NextHop)
        End If
        ' A loopback result is replaced by the remote address itself, so for a local destination
        ' the caller gets that address back.
        If LoopbackIpAddress.Equals(_Interface) Then
            _Interface = remoteIP
        End If

        Return _Interface
    End Function

    Public Property NetMask() As IPAddress
        Get
            Return _NetMask
        End Get
        Set(value As IPAddress)
            _NetMask = value
        End Set
    End Property

    Public Function Match(ip As IPAddress) As Boolean
        Return Match(ip, Me.NetMask)
    End Function

    Private Function Match(ipaddress As IPAddress, mask As IPAddress) As Boolean
        Dim ipBytes As Byte()
        Dim maskBytes As Byte()
        Dim matched As Boolean = False
        ipBytes = ipaddress.GetAddressBytes()
        maskBytes = mask.GetAddressBytes()
        Dim maskedIp As Byte() = New Byte(3) {}
        Dim destinationBytes As Byte()
        Dim j As Integer = 0
        ' An address or mask that is not four bytes leaves matched False.
        If ipBytes.Length = 4 And maskBytes.Length = 4 Then
            maskedIp(0) = ipBytes(0) And maskBytes(0)
            maskedIp(1) = ipBytes(1) And maskBytes(1)
            maskedIp(2) = ipBytes(2) And maskBytes(2)
            maskedIp(3) = ipBytes(3) And maskBytes(3)

            destinationBytes = Destination.GetAddressBytes()
            matched = True
            For j = 0 To 3
                If destinationBytes(j) <> maskedIp(j) Then
                    matched = False
                    Exit For
                End If
            Next
        End If
        Return matched
    End Function

    ''' <summary>
    ''' Going through RouteTable means the first call runs its shared constructor, which loads the
    ''' routes and adapters.
    ''' </summary>
    Private Function GetInterfaceByIndex(InterfaceIndex As Long) As NetInterface
        Return RouteTable.GetInterfaceByIndex(InterfaceIndex)
    End Function
End Class
