''' <summary>
''' Serializable pairing of a caller and a called CallingEntry under a Guid generated at
''' construction. It also holds an Order that HistoryCallingSessions assigns when it stores the
''' session. Each session builds its own CallingService through a field initializer, so the prefix
''' settings are read once per session. ServiceType recomputes the classification on every read, so
''' replacing Caller or Called afterwards changes its result.
''' </summary>
<System.Serializable()> _
Public Class CallingSession
    Private _caller As CallingEntry
    Private _called As CallingEntry

    Private _id As Guid

    Public Sub New()
        _id = Guid.NewGuid()
    End Sub

    Public ReadOnly Property ID() As Guid
        Get
            Return _id
        End Get
    End Property

    Public Property Called() As CallingEntry
        Get
            Return _called
        End Get
        Set(ByVal value As CallingEntry)
            _called = value
        End Set
    End Property

    Public Property Caller() As CallingEntry
        Get
            Return _caller
        End Get
        Set(ByVal value As CallingEntry)
            _caller = value
        End Set
    End Property

    Private _order As Integer
    Public Property Order() As Integer
        Get
            Return _order
        End Get
        Set(ByVal value As Integer)
            _order = value
        End Set
    End Property

    Private _callingServiceType As CallingServiceType = CallingServiceType.Unknown
    Private _callingService As New CallingService()
    Public ReadOnly Property ServiceType() As CallingServiceType
        Get
            _callingServiceType = _callingService.GetServiceType(Me)
            Return _callingServiceType
        End Get
    End Property
End Class
