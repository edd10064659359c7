''' <summary>
''' Abstract base leaving Match to subclasses, which decide from an authorization request, calling
''' session and current entry whether an expression holds.
''' </summary>
Public MustInherit Class AccountExpressionProvider
    Implements IAccountExpressionProvider

    Public MustOverride Function Match(ByVal request As AuthorizationRequestData, ByVal session As Dordaza.Sip.Common.CallingSession, ByVal currentUser As Dordaza.Sip.Common.CallingEntry) As Boolean Implements IAccountExpressionProvider.Match
End Class
