' Abstract base leaving GetAccountMode to subclasses, which return the account modes that apply to
' a request, calling session, current entry and calling way.
Imports Dordaza.Sip.Common
Imports System.Collections.Generic

Public MustInherit Class AccountModeExpressionProvider
    Implements IAccountModeExpressionProvider

    Public MustOverride Function GetAccountMode(ByVal request As AuthorizationRequestData, ByVal session As CallingSession, ByVal currentUser As CallingEntry, ByVal callingWay As CallingWay) As System.Collections.Generic.IList(Of IAccountMode) Implements IAccountModeExpressionProvider.GetAccountMode

End Class
