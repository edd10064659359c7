''' <summary>
''' Serializable configuration entry: an integer id with a name and value pair. The value is held as
''' an unparsed string, so callers convert it to the type they need.
''' </summary>
<Serializable()> _
Public Class ConfigurationData
    Public Sub New()
    End Sub

    Dim _ConfigurationId As Integer

    Public Property ConfigurationId() As Integer
        Get
            Return _ConfigurationId
        End Get
        Set(ByVal value As Integer)
            _ConfigurationId = value
        End Set
    End Property
    Dim _Name As String
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property
    Dim _Value As String

    Public Property Value() As String
        Get
            Return _Value
        End Get
        Set(ByVal value As String)
            _Value = value
        End Set
    End Property

End Class
