' Answers which local IPv4 address to use toward a remote address. The shared constructor reads
' the adapters and the Win32_IP4RouteTable rows over WMI once, and nothing reloads them later. A
' lookup collects every route whose masked destination matches and keeps the one with the largest
' mask. It then asks that route for its interface address through the same adapter manager.
Imports System.Management
Imports Dordaza.Sip.SystemFrameworks
Imports System.Net

''' <summary>
''' 用于获取路由表
''' </summary>
Public Class RouteTable
    Private Shared _routeList As IList(Of RouteItem)
    Private Shared _NetInterfaceManager As NetInterfaceManager

    ''' <summary>
    ''' If the WMI query or adapter load throws, the exception leaves this constructor, and every
    ''' later use of RouteTable fails with TypeInitializationException.
    ''' </summary>
    Shared Sub New()
        _NetInterfaceManager = New NetInterfaceManager()
        _NetInterfaceManager.Init()
        _routeList = GetRoute()
        Init()
    End Sub
    Private Shared Sub Init()

    End Sub
    Private Shared Function GetBestRouteItem(remoteIP As System.Net.IPAddress) As RouteItem
        Dim list As IList(Of RouteItem) = Nothing
        Dim bestRouteItem As RouteItem = Nothing
        list = MatchRouteTable(remoteIP)

        Dim sortList As New SortedList(Of Long, RouteItem)()

        For Each item As RouteItem In list
            Try
                sortList.Add(item.NetMask.Address, item)

            Catch ex As Exception

            End Try
        Next

        If sortList.Count > 0 Then
            bestRouteItem = sortList.Values(sortList.Values.Count - 1)
        End If
        Return bestRouteItem
    End Function

    Private Shared Function GetBestLocalIPAddress(remoteIP As System.Net.IPAddress) As IPAddress
        Dim bestRouteItem As RouteItem = GetBestRouteItem(remoteIP)
        If bestRouteItem Is Nothing Then
            Return Nothing
        End If

        Return bestRouteItem.GetInterface(remoteIP)
    End Function

    ''' <summary>
    ''' Returns Nothing when no route matches or its interface is not known. Parsing NextHop throws
    ''' FormatException if it is not an address.
    ''' </summary>
    Public Shared Function GetBestLocalIPAddressEx(remoteIP As System.Net.IPAddress) As IPAddress
        Dim bestRouteItem As RouteItem = GetBestRouteItem(remoteIP)
        If bestRouteItem Is Nothing Then
            Return Nothing
        End If

        ' This can be the remote address itself when the route resolves to loopback.
        Dim localIP As System.Net.IPAddress = bestRouteItem.GetInterface(remoteIP)
        Dim nextHopIPAddress As IPAddress = System.Net.IPAddress.Parse(bestRouteItem.NextHop)
        Log.Information("remoteIP=" & remoteIP.ToString())
        ' Convert.ToString lets a Nothing localIP be logged without throwing.
        Log.Information("localIp=" & Convert.ToString(localIP))

        Return localIP
    End Function

    Private Shared Function MatchRouteTable(ip As System.Net.IPAddress) As IList(Of RouteItem)
        Dim ret As IList(Of RouteItem) = New List(Of RouteItem)()
        Dim list As IList(Of RouteItem) = _routeList
        For Each item As RouteItem In list
            ' Matches are returned in route-table order, and the list is empty when none match.
            If item.Match(ip) Then
                ret.Add(item)
            End If
        Next
        Return ret
    End Function

    Private Shared Function GetRoute() As IList(Of RouteItem)
        Dim ret As IList(Of RouteItem) = New List(Of RouteItem)()

        Dim moData As ManagementObject
        Dim searcher As New ManagementObjectSearcher("SELECT * FROM Win32_IP4RouteTable")
        Dim moCollection As ManagementObjectCollection = searcher.[Get]()

        Dim routeItem As RouteItem
        For Each moData In moCollection

            Try
                routeItem = New RouteItem()
                ' A row whose Destination or Mask is missing or unparsable throws here and is
                ' logged and skipped; NextHop is kept as raw text.
                routeItem.Destination = IPAddress.Parse(CStr(moData("Destination")))
                routeItem.InterfaceIndex = CLng(moData("InterfaceIndex"))
                routeItem.NextHop = CStr(moData("NextHop"))
                routeItem.NetMask = IPAddress.Parse(CStr(moData("Mask")))
                ret.Add(routeItem)
            Catch ex As Exception
                Log.LogError(ex)
            End Try
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Friend access lets RouteItem reach the single shared adapter manager.
    ''' </summary>
    Friend Shared Function GetInterfaceByIndex(InterfaceIndex As Long) As NetInterface
        Return _NetInterfaceManager.GetInterfaceByIndex(InterfaceIndex)
    End Function
End Class
