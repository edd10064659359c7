''' <summary>
''' Reply to a release request, holding only a session identifier.
''' </summary>
Public Class AccountingReleaseResponseData
    Public SessionId As String
End Class
