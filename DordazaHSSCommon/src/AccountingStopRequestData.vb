' Serializable stop request holding the session identifier, the start and stop times, and the
' dialog data.
Imports Dordaza.Sip.Common

<Serializable()> _
Public Class AccountingStopRequestData
    Public SessionId As String
    Public AcctStopTime As DateTime
    Public AcctStartTime As DateTime
    Public Dialog As DialogSessionData

End Class
