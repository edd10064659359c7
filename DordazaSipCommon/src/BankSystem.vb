''' <summary>
''' Forwards each IBankControl operation unchanged to the worker given to the one-argument
''' constructor, on top of the LifetimeControl base. The operations are balance lookup, account
''' creation, credit, and charge-log queries with or without an account id. No checks on amounts,
''' ids or date ranges happen here. Any such rules, and the meaning of Credit's Boolean result,
''' belong to the worker.
''' </summary>
Public Class BankSystem
    Inherits LifetimeControl
    Implements IBankControl

    ''' <summary>
    ''' Target of every call. Only the one-argument constructor sets it.
    ''' </summary>
    Dim _work As IBankControl

    Public Sub New()
    End Sub

    Public Sub New(ByVal work As IBankControl)
        _work = work
    End Sub

    Public Function GetBalance(ByVal accountId As Integer) As Decimal Implements IBankControl.GetBalance
        Return _work.GetBalance(accountId)
    End Function

    Public Function CreateAccountId(ByVal name As String) As Integer Implements IBankControl.CreateAccountId
        Return _work.CreateAccountId(name)
    End Function

    Public Function Credit(ByVal accountId As Integer, ByVal amount As Decimal) As Boolean Implements IBankControl.Credit
        Return _work.Credit(accountId, amount)
    End Function

    Public Function GetChangeLog(ByVal startDate As Date, ByVal endDate As Date) As System.Collections.Generic.IList(Of ChargeLogItem) Implements IBankControl.GetChangeLog
        Return _work.GetChangeLog(startDate, endDate)
    End Function

    Public Function GetChangeLog(ByVal accountId As Integer, ByVal startDate As Date, ByVal endDate As Date) As System.Collections.Generic.IList(Of ChargeLogItem) Implements IBankControl.GetChangeLog
        Return _work.GetChangeLog(accountId, startDate, endDate)
    End Function
End Class
