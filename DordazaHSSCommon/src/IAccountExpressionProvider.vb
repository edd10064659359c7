''' <summary>
''' Contract deciding whether a request, calling session and entry satisfy an account expression.
''' </summary>
Public Interface IAccountExpressionProvider
    Function Match(ByVal request As AuthorizationRequestData, ByVal session As Dordaza.Sip.Common.CallingSession, ByVal currentUser As Dordaza.Sip.Common.CallingEntry) As Boolean
End Interface
