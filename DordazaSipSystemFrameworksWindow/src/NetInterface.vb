''' <summary>
''' Holds one adapter's IPv4 addresses and picks which one to use as the local source toward a next
''' hop. GetLocalIPAddress decides by list size. With several addresses it takes an exact match of
''' the next hop, else the first address whose subnet holds it, else Nothing. A single address is
''' returned as is, and an empty list yields loopback.
''' </summary>
Class NetInterface
    Private _ipAddressList As IList(Of IPAddressEntry) = New List(Of IPAddressEntry)()
    Public InterfaceIndex As Long

    Public ReadOnly Property IPAddress() As IList(Of IPAddressEntry)
        Get
            Return _ipAddressList
        End Get
    End Property

    Public Function GetLocalIPAddress(nextHop As String) As System.Net.IPAddress
        Dim selectIp As String = Nothing
        Dim ret As System.Net.IPAddress = Nothing
        Dim ipList As IList(Of IPAddressEntry) = Me.IPAddress


        ' Only with two or more addresses is nextHop parsed, so only then does a non-address next
        ' hop throw FormatException.
        Select Case ipList.Count
            Case Is > 1
                '先地址是否在列表中
                For Each entry As IPAddressEntry In ipList
                    If entry.IPAddress = nextHop Then
                        selectIp = entry.IPAddress
                    End If
                Next
                If selectIp Is Nothing Then
                    Dim nextHopIP As System.Net.IPAddress = System.Net.IPAddress.Parse(nextHop)

                    selectIp = SelectSameNet(nextHopIP, ipList)
                End If
                If selectIp Is Nothing Then
                Else
                    ret = System.Net.IPAddress.Parse(selectIp)
                End If
                Exit Select
            Case 1
                selectIp = ipList(0).IPAddress
                ret = System.Net.IPAddress.Parse(selectIp)
                Exit Select
            Case Else
                selectIp = "127.0.0.1"
                ret = System.Net.IPAddress.Parse(selectIp)
                Exit Select

        End Select


        Return ret
    End Function

    Private Function SelectSameNet(nextHop As System.Net.IPAddress, list As IList(Of IPAddressEntry)) As String
        Dim ret As String = Nothing

        For Each entry As IPAddressEntry In list

            ' Each entry's mask and address strings are parsed here, so a malformed entry throws;
            ' the first matching entry in list order wins.
            If InSameSubNet(System.Net.IPAddress.Parse(entry.SubMask), System.Net.IPAddress.Parse(entry.IPAddress), nextHop) Then
                ret = entry.IPAddress
                Exit For
            End If
        Next
        Return ret
    End Function

    Private Shared Function InSameSubNet(maskAddress As System.Net.IPAddress, address1 As System.Net.IPAddress, address2 As System.Net.IPAddress) As Boolean

        Dim mask As Long = maskAddress.Address
        Dim adr1 As Long = address1.Address
        Dim adr2 As Long = address2.Address

        ' Both addresses are masked by the same value, so the byte order of Address does not
        ' change the result.
        Return ((mask And adr1) = (mask And adr2))

    End Function

End Class

Public Class IPAddressEntry
    Public IPAddress As String
    Public SubMask As String
    Public DefaultGateway As String

End Class
