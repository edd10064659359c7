' Reply to a stop request, holding only a session identifier.
Imports System


Public Class AccountingStopResponseData
    Public SessionId As String
End Class
