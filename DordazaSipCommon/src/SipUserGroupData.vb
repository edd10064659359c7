''' <summary>
''' Serializable user-group record holding an Identify id, a name, a description and a creation
''' time. The id can be reached both as the Identify object and as a plain integer through
''' MasterUserGroupId.
''' </summary>
<Serializable()> _
Public Class SipUserGroupData
    Private _id As Identify
    Private _Name As String
    Private _description As String
    Private _createDateTime As DateTime
    Private Const DefaultUserGroupId As Integer = 1


    Public Sub New()
        ' The parameterless constructor gives group id 1 instead of Identify's empty 0.
        _id = Identify.NewIdentify(DefaultUserGroupId)
    End Sub

    Public Sub New(id As Identify, name As String, description As String, createDatetime As DateTime)
        _id = id
        _Name = name
        _description = description
        _createDateTime = createDatetime
    End Sub

    ''' <summary>
    ''' Reads the integer inside _id, so it throws when the constructor was given a Nothing id.
    ''' Setting it builds a new Identify instead of changing the current one, so an Identify object
    ''' shared with other records keeps its value.
    ''' </summary>
    Public Overridable Property MasterUserGroupId() As Integer
        Get
            Return _id.Id
        End Get
        Set(value As Integer)
            _id = Identify.NewIdentify(value)
        End Set
    End Property

    Public Property Id() As Identify
        Get
            Return _id
        End Get
        Set(value As Identify)
            _id = value
        End Set
    End Property

    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property

    Public Overridable Property Description() As String
        Get
            Return _description
        End Get
        Set(value As String)
            _description = value
        End Set
    End Property


    Public Overridable Property CreateDateTime() As DateTime
        Get
            Return _createDateTime
        End Get
        Set(value As DateTime)
            _createDateTime = value

        End Set
    End Property

End Class
