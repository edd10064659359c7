' Controls dialog sessions keyed by an Integer LocalKey: list every session, fetch one, hang one
' up or remove it.
Imports System.Collections.Generic
Public Interface IDialogSessionControl


    ReadOnly Property DialogsSession() As IList(Of DialogSessionBaseData)

    Sub HangUpDialogSession(ByVal LocalKey As Integer)

    Sub RemoveDialogSession(ByVal LocalKey As Integer)

    Function GetDialogSessionData(ByVal LocalKey As Integer) As DialogSessionBaseData

End Interface
