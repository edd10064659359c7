''' <summary>
''' Only the account creation and deletion members, with the same signatures as in IBank.
''' </summary>
Public Interface IBankAccount

    Function CreateAccount(ByVal name As String, ByVal description As String) As AccountData
    Function DeleteAccount(ByVal accountId As Integer) As Boolean

End Interface
