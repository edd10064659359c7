''' <summary>
''' Serializable record of one message: a Guid key, caller and called identifiers, the content text
''' and a creation time. Each construction through New gets a fresh Guid, while CreateDateTime stays
''' at DateTime's default (MinValue) until a caller sets it. No property validates or trims its
''' input.
''' </summary>
<Serializable()> _
Public Class BoardMessageData
    Private _BoardMessageId As System.Guid
    Public Property BoardMessageId() As System.Guid
        Get
            Return _BoardMessageId
        End Get
        Set(ByVal Value As System.Guid)
            _BoardMessageId = Value
        End Set
    End Property

    Private _Caller As String
    Public Property Caller() As String
        Get
            Return _Caller
        End Get
        Set(ByVal Value As String)
            _Caller = Value
        End Set
    End Property

    Private _Called As String
    Public Property Called() As String
        Get
            Return _Called
        End Get
        Set(ByVal Value As String)
            _Called = Value
        End Set
    End Property

    Private _Content As String
    Public Property Content() As String
        Get
            Return _Content
        End Get
        Set(ByVal Value As String)
            _Content = Value
        End Set
    End Property

    Private _CreateDateTime As DateTime
    Public Property CreateDateTime() As DateTime
        Get
            Return _CreateDateTime
        End Get
        Set(ByVal Value As DateTime)
            _CreateDateTime = Value
        End Set
    End Property

    Public Sub New()
        ' Assigned through the property; a later assignment to BoardMessageId simply replaces this
        ' generated value.
        BoardMessageId = System.Guid.NewGuid()
    End Sub
End Class
