' Passes routing reads and add, update and delete calls straight to one RoutingSystem that each
' Routing object creates for itself, and adds no checks or caching of its own.
Imports Dordaza.Sip.Common

Public Class Routing
    Private _worker As RoutingSystem = New RoutingSystem

    Public Function GetRoutingList() As IList(Of RoutingData)
        Return _worker.GetRoutingList()
    End Function

    Public Sub Update(ByVal route As RoutingData)
        _worker.Update(route)
    End Sub

    Public Sub Add(ByVal routing As RoutingData)
        _worker.Add(routing)
    End Sub

    Public Sub Delete(ByVal routing As RoutingData)
        _worker.Delete(routing)
    End Sub
End Class
