' Stand-in for WMI: System.Management.ManagementObjectSearcher with only what RouteTable calls, for
' the non-Windows build. "SELECT * FROM Win32_IP4RouteTable" gives a row for each IPv4 route of
' this machine's routing table (/proc/net/route): Destination, Mask, NextHop, InterfaceIndex.
Imports System.IO
Imports System.Net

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
            Dim row As New ManagementObject()
            row.Properties("Destination") = ToAddress(fields(1))
            row.Properties("NextHop") = ToAddress(fields(2))
            row.Properties("Mask") = ToAddress(fields(7))
            row.Properties("InterfaceIndex") = CInt(File.ReadAllText("/sys/class/net/" & fields(0) & "/ifindex"))
            rows.Add(row)
        Next
        Return New ManagementObjectCollection(rows)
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
