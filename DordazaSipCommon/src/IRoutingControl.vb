' CRUD over RoutingData entries: list, add, update and delete, each passing the whole object.
Imports System.Collections.Generic

Public Interface IRoutingControl

    Sub Update(ByVal data As RoutingData)
    Function GetRoutingList() As IList(Of RoutingData)
    Sub Add(ByVal routing As RoutingData)
    Sub Delete(ByVal routing As RoutingData)
End Interface
