''' <summary>
''' Match outcome: Success starts False, and routing holds the matched IncomingServerData.
''' </summary>
Public Class MatchResult
	Public Success As Boolean = False
	Public routing As IncomingServerData
End Class
