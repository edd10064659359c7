' Fields of an authorization request: session and call identifiers, caller id, address, port and
' user agent, called id, and the calling session history.
Imports Dordaza.Sip.Common

Public Class AuthorizationRequestData
    Public SessionId As String
    Public CallerId As String
    Public CallerPublicIP As String
    Public CallerPublicPort As Integer
    Public CallerUserAgent As String
    Public CalledId As String
    Public CallID As String
    Public HistoryCallingSession As HistoryCallingSessions
End Class
