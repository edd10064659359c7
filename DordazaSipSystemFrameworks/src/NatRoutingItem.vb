Imports System.Net

''' <summary>
''' Holds a route as a destination network, a mask and an interface address. Items sort by Id
''' through CompareTo.
''' </summary>
Public Class NatRoutingItem
 Implements IComparable(Of NatRoutingItem)

#Region "properties"
 Private _Id As Integer
 Public Property Id() As Integer
  Get
   Return _Id
  End Get
  Set(ByVal value As Integer)
   _Id = value
  End Set
 End Property
 Private _NetworkDestination As IPAddress
 Public Property NetworkDestination() As IPAddress
  Get
   Return _NetworkDestination
  End Get
  Set(ByVal value As IPAddress)
   _NetworkDestination = value
  End Set
 End Property
 Private _NetMask As IPAddress
 Public Property NetMask() As IPAddress
  Get
   Return _NetMask
  End Get
  Set(ByVal value As IPAddress)
   _NetMask = value
  End Set
 End Property
 Private _Interface As IPAddress
 Private _lock As New Object
 Public Property [Interface]() As IPAddress
  Get
   SyncLock _lock
    Return _Interface
   End SyncLock
  End Get
  Set(ByVal value As IPAddress)
   SyncLock _lock
    _Interface = value
   End SyncLock
  End Set
 End Property
#End Region
 Public Sub New()
 End Sub
 Public Sub New(ByVal id As Integer, ByVal destination As String, ByVal mask As String, ByVal [interface] As String)
  ' IPAddress.Parse throws on a malformed address before any property is set.
  Me.New(id, IPAddress.Parse(destination), IPAddress.Parse(mask), IPAddress.Parse([interface]))
 End Sub
 Public Sub New(ByVal id As Integer, ByVal destination As IPAddress, ByVal mask As IPAddress, ByVal [interface] As IPAddress)
  Me.NetworkDestination = destination
  Me.[Interface] = [interface]
  Me.NetMask = mask
  Me.Id = id
 End Sub
 Public Function Match(ByVal remoteIP As IPAddress) As Boolean
  Return InSameSubNet(Me.NetMask, remoteIP, Me.NetworkDestination)
 End Function
 Private Function InSameSubNet(ByVal maskAddress As IPAddress, ByVal address1 As IPAddress, ByVal address2 As IPAddress) As Boolean
  ' IPAddress.Address gives the IPv4 bytes as a Long and is defined only for IPv4. Because the AND
  ' is bitwise, byte order does not change the result.
  Dim submask As Long = maskAddress.Address
  Dim ip1 As Long = address1.Address
  Dim ip2 As Long = address2.Address
  Return (submask And ip1) = (submask And ip2)
 End Function

 Public Function CompareTo(ByVal other As NatRoutingItem) As Integer Implements IComparable(Of NatRoutingItem).CompareTo
  ' Compares by Id only, so two items with the same Id are equal whatever their addresses.
  Return Me.Id.CompareTo(other.Id)
 End Function
End Class
