''' <summary>
''' A SIP user as the admin pages show and edit it (filled and read by SipUserManager).
''' </summary>
Public Class SipUserData
    Public Property UserId As String
    Public Property UserName As String
    Public Property AddressOfRecord As String
    Public Property Password As String
    Public Property Status As Boolean
    Public Property AccountPolicyId As Integer
    Public Property CanInDomainSip As Boolean
    Public Property CanInternationalPSTN As Boolean
    Public Property CanLocalPSTN As Boolean
    Public Property BankAccountId As Integer
    Public Property Balance As Decimal
    Public Property NoAnserForwardUri As String
    Public Property OnBusyForwardUri As String
    Public Property TermlessForwardUri As String
    Public Property UserAccountPolicyName As String
    Public Property PstnRateGroupId As Integer
End Class
