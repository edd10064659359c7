''' <summary>
''' Serializable record of one charge or refund against an account: the operation type, the
''' operator's name, the amount, the account id and the time. The type is held once, as a ChargeType
''' in _operateType. It is exposed two ways: as the enum through OperateType, and as a plain integer
''' through ChargeTypeValue.
''' </summary>
<Serializable()> _
Public Class ChargeLogItem

    Public Sub New()

    End Sub
    Dim _ChargeLogId As Integer
    Public Property ChargeLogId As Integer
        Get
            Return _ChargeLogId
        End Get
        Set(value As Integer)
            _ChargeLogId = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as Charge, so an item whose type is never set reads as a charge.
    ''' </summary>
    Dim _operateType As ChargeType = ChargeType.Charge

    Public Property OperateType() As ChargeType
        Get
            Return _operateType
        End Get
        Set(ByVal value As ChargeType)
            _operateType = value
        End Set
    End Property
    Public Property ChargeTypeValue() As Integer
        Get
            Return _operateType
        End Get
        Set(value As Integer)
            ' Only 0 and 1 are mapped, to Charge and Refund. Any other number leaves the current
            ' type unchanged; for example, setting 5 after a Refund keeps Refund.
            Select Case value
                Case 0
                    _operateType = ChargeType.Charge
                Case 1
                    _operateType = ChargeType.Refund
            End Select
        End Set
    End Property

    Dim _username As String
    Public Property OperateUser() As String
        Get
            Return _username
        End Get
        Set(ByVal value As String)
            _username = value
        End Set
    End Property


    Dim _amount As Decimal
    Public Property Amount() As Decimal
        Get
            Return _amount
        End Get
        Set(ByVal value As Decimal)
            _amount = value
        End Set
    End Property

    Dim _accountId As Integer
    Public Property AccountId() As Integer
        Get
            Return _accountId
        End Get
        Set(ByVal value As Integer)
            _accountId = value
        End Set
    End Property

    Dim _createDateTime As Date

    Public Property CreateDateTime() As Date
        Get
            Return _createDateTime

        End Get
        Set(ByVal value As Date)
            _createDateTime = value
        End Set
    End Property

End Class
