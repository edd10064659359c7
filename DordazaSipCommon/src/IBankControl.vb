' Account contract: CreateAccountId returns an Integer id for a name, and GetBalance, Credit and
' the first GetChangeLog overload then take that id. The second GetChangeLog overload omits the
' account id and keeps only the date range.
Imports System
Imports System.Collections.Generic

Public Interface IBankControl

    Function CreateAccountId(ByVal name As String) As Integer
    Function GetBalance(ByVal accountId As Integer) As Decimal
    Function Credit(ByVal accountId As Integer, ByVal amount As Decimal) As Boolean

    Overloads Function GetChangeLog(ByVal accountId As Integer, ByVal startDate As Date, ByVal endDate As Date) As IList(Of ChargeLogItem)
    Overloads Function GetChangeLog(ByVal startDate As Date, ByVal endDate As Date) As IList(Of ChargeLogItem)

End Interface
