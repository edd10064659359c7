''' <summary>
''' Reply to a start request, holding only a session identifier.
''' </summary>
Public Class AccountingStartResponseData
    Public SessionId As String
End Class
