' Plain holder for one prepaid session record: session id, owning account id, application name,
' description, prepaid amount and timestamps. The properties do no validation. Equals treats two
' records as equal when their account id, session id and amount match, even if their name,
' description or dates differ. An argument that cannot be cast is logged through Log from the
' imported framework, and Equals returns False.
Imports Dordaza.Sip.SystemFrameworks

Public Class PrepaySessionData
    ''' <summary>
    ''' This id is an Integer, whereas IBank's prepaid methods pass session ids as String.
    ''' </summary>
    Private _BankPrepaySessionId As Integer
    Private _BankAccountId As Integer
    ''' <summary>
    ''' AppName and Description have no initializer, so they stay Nothing until set, unlike the
    ''' string fields in AccountData.
    ''' </summary>
    Private _AppName As String
    Private _Description As String
    Private _PrepayAmount As Decimal
    Private _CreateDateTime As DateTime
    Private _LastModifyDateTime As DateTime

    Public Sub New()

    End Sub

    Public Property BankPrepaySessionId() As Integer
        Get
            Return _BankPrepaySessionId
        End Get
        Set(ByVal value As Integer)
            _BankPrepaySessionId = value
        End Set
    End Property

    Public Property BankAccountId() As Integer
        Get
            Return _BankAccountId
        End Get
        Set(ByVal value As Integer)
            _BankAccountId = value
        End Set
    End Property

    Public Property AppName() As String
        Get
            Return _AppName
        End Get
        Set(ByVal value As String)
            _AppName = value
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

    Public Property PrepayAmount() As Decimal
        Get
            Return _PrepayAmount
        End Get
        Set(ByVal value As Decimal)
            _PrepayAmount = value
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

    Public Property LastModifyDateTime() As DateTime
        Get
            Return _LastModifyDateTime
        End Get
        Set(ByVal value As DateTime)
            _LastModifyDateTime = value
        End Set
    End Property

    ''' <summary>
    ''' A non-PrepaySessionData argument makes CType throw InvalidCastException, which is caught and
    ''' logged, so the result is False. Nothing returns False without logging.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim flag As Boolean = False
        Try
            If obj IsNot Nothing Then

                Dim data As PrepaySessionData = CType(obj, PrepaySessionData)
                ' Decimal equality ignores scale, so amounts of 10.00 and 10.0 count as equal. And
                ' evaluates all three comparisons, which have no side effects.
                If data.BankAccountId = BankAccountId And data.BankPrepaySessionId = BankPrepaySessionId And data.PrepayAmount = PrepayAmount Then
                    flag = True
                End If
            End If
        Catch ex As Exception
            Log.LogError(ex)
        End Try

        Return flag
    End Function

End Class
