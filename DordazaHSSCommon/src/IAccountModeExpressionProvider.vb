' Contract returning the account modes that apply to a request, calling session, current entry and
' calling way.
Imports System.Collections.Generic
Imports Dordaza.Sip.Common

Public Interface IAccountModeExpressionProvider
    Function GetAccountMode(ByVal request As AuthorizationRequestData, ByVal session As CallingSession, ByVal currentUser As CallingEntry, ByVal callingWay As CallingWay) As IList(Of IAccountMode)
End Interface
