''' <summary>
''' Serializable data holder for one bank account: name, numeric id, description, actual balance, a
''' prepay-locked balance, bank id and two timestamps. Every property reads or writes its backing
''' field directly, with no validation and no link between the two balances. The five-argument
''' constructor takes the account id as a string and converts it with CInt. BankId and both
''' timestamps can be set only through their properties. Because of the Serializable attribute, all
''' private fields below take part in .NET serialization.
''' </summary>
<Serializable()> _
Public Class AccountData

    ''' <summary>
    ''' Name and Description start as empty strings, so a default-constructed instance returns ""
    ''' rather than Nothing until they are assigned.
    ''' </summary>
    Private _Name As String = ""
    Private _AccountId As Integer
    Private _Description As String = ""
    Private _Balance As Decimal
    Private _PrepayLockBalance As Decimal
    Private _CreateDateTime As DateTime
    Private _LastModifyDateTime As DateTime
    Private _BankId As Integer


    ''' <summary>
    ''' Leaves the ids at 0, both balances at 0 and both dates at DateTime.MinValue.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' CInt parses the string and rounds to even, so "13.5" gives 14 and "12.5" gives 12. A
    ''' non-numeric string throws InvalidCastException.
    ''' </summary>
    Public Sub New(ByVal accountId As String, ByVal name As String, ByVal description As String, ByVal balance As Decimal, ByVal prepaylockBalance As Decimal)
        _AccountId = CInt(accountId)
        _Name = name
        _Description = description
        _Balance = balance
        _PrepayLockBalance = prepaylockBalance
    End Sub

    ''' <summary>
    ''' Backs the same field that the constructor's balance argument fills.
    ''' </summary>
    Public Property FactBalance() As Decimal
        Get
            Return _Balance
        End Get
        Set(ByVal value As Decimal)
            _Balance = value
        End Set
    End Property

    Public Property BankAccountId() As Integer
        Get
            Return _AccountId
        End Get
        Set(ByVal value As Integer)
            _AccountId = value
        End Set
    End Property

    Public Property BankId() As Integer
        Get
            Return _BankId
        End Get
        Set(ByVal value As Integer)
            _BankId = value
        End Set
    End Property

    Public Property CreateDateTime() As DateTime
        Get
            Return _CreateDateTime
        End Get
        Set(ByVal value As DateTime)
            _CreateDateTime = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Public Property LastModifyDateTime() As DateTime
        Get
            Return _LastModifyDateTime
        End Get
        Set(ByVal value As DateTime)
            _LastModifyDateTime = value
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    ''' <summary>
    ''' Stored separately from FactBalance; nothing here subtracts one from the other.
    ''' </summary>
    Public Property PrepayLockBalance() As Decimal
        Get
            Return _PrepayLockBalance
        End Get
        Set(ByVal value As Decimal)
            _PrepayLockBalance = value
        End Set
    End Property
End Class
