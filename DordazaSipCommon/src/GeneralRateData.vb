''' <summary>
''' Serializable data holder for a general rate row, made only of get/set properties over private
''' fields with no validation or logic. It pairs its own GeneralRateId with a PstnRateId, a decimal
''' Rate and an integer Unit, and every value stays zero until set.
''' </summary>
<Serializable()> _
Public Class GeneralRateData
    Private _GeneralRateId As Integer
    Public Property GeneralRateId() As Integer
        Get
            Return _GeneralRateId
        End Get
        Set(value As Integer)
            _GeneralRateId = value
        End Set
    End Property

    Private _PstnRateId As Integer
    Public Property PstnRateId() As Integer
        Get
            Return _PstnRateId
        End Get
        Set(value As Integer)
            _PstnRateId = value
        End Set
    End Property

    Private _Rate As Decimal
    Public Property Rate() As Decimal
        Get
            Return _Rate
        End Get
        Set(value As Decimal)
            _Rate = value
        End Set
    End Property

    Private _Unit As Integer
    Public Property Unit() As Integer
        Get
            Return _Unit
        End Get
        Set(value As Integer)
            _Unit = value
        End Set
    End Property
End Class
