''' <summary>
''' Names the session whose accounting starts, together with its start time.
''' </summary>
Public Class AccountingStartRequestData
    Public SessionId As String
    Public AcctStartTime As DateTime

End Class
