Imports System.Net

''' <summary>
''' Abstract contract for an IP allow list, where each subclass decides how addresses are stored,
''' added, removed, counted and matched.
''' </summary>
Public MustInherit Class WhiteIpList
    Public MustOverride Function Match(ByVal ip As IPAddress) As Boolean
    Public MustOverride ReadOnly Property Count() As Integer
    Public MustOverride Sub Add(ByVal ip As IPAddress)
    Public MustOverride Sub Remove(ByVal ip As IPAddress)
End Class
