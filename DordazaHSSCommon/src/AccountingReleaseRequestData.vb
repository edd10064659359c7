''' <summary>
''' Carries only the identifier of the session whose accounting is being released.
''' </summary>
Public Class AccountingReleaseRequestData
    Public SessionId As String
End Class
