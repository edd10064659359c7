Imports Dordaza.Sip.Common

''' <summary>
''' The SIP server's bank accounts, through BankSystem.
''' </summary>
Public Class Bank
    Private _work As New BankSystem

    ''' <summary>
    ''' Opens an account under a new unique name.
    ''' </summary>
    Public Function CreateAccountId() As Integer
        Return CreateAccountId(Guid.NewGuid().ToString())
    End Function

    Public Function CreateAccountId(ByVal name As String) As Integer
        Return _work.CreateAccountId(name)
    End Function

    Public Function GetBalance(ByVal accountId As Integer) As Decimal
        Return _work.GetBalance(accountId)
    End Function

    Public Function Credit(ByVal accountId As Integer, ByVal amount As Decimal) As Boolean
        Return _work.Credit(accountId, amount)
    End Function

    Public Function GetChangeLog(ByVal accountId As Integer, ByVal startDate As Date, ByVal endDate As Date) As IList(Of ChargeLogItem)
        Return _work.GetChangeLog(accountId, startDate, endDate)
    End Function
End Class
