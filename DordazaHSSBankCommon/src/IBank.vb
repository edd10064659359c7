''' <summary>
''' Contract for a bank service. Deposits and balance queries take an integer account id. In the
''' prepaid flow, CreatePrepaidSession returns a string session id, which is then passed to
''' PrepaidTakeOut and ReleasePrepaidSession. The contract also covers account creation and
''' deletion.
''' </summary>
Public Interface IBank
    Function Deposit(ByVal accountId As Integer, ByVal amount As Decimal) As Boolean
    Function GetBalance(ByVal accountId As Integer) As Decimal
    Function GetPrepaidBalance(ByVal accountId As Integer) As Decimal
    Function CreatePrepaidSession(ByVal accountId As Integer, ByVal appName As String, ByVal Description As String) As String
    Function PrepaidTakeOut(ByVal sessionId As String, ByVal amount As Decimal) As Boolean
    Function ReleasePrepaidSession(ByVal sessionId As String, ByVal amount As Decimal) As Boolean
    Function CreateAccount(ByVal name As String, ByVal description As String) As AccountData
    Function DeleteAccount(ByVal accountId As Integer) As Boolean
End Interface
