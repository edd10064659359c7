' CRUD over incoming server entries: list, add, update and delete by passing the whole
' IncomingServerData object, plus a lookup by username.
Imports System.Collections.Generic

Public Interface IincomingServerControl

    Sub Update(ByVal data As IncomingServerData)
    Function GetRoutingList() As IList(Of IncomingServerData)
    Sub Add(ByVal routing As IncomingServerData)
    Sub Delete(ByVal routing As IncomingServerData)
    Function GetIncomingItem(ByVal username As String) As IncomingServerData

End Interface
