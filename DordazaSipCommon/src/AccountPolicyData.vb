''' <summary>
''' Named account policy, identified by an integer id; its items are AccountPolicyItemData.
''' </summary>
<Serializable()> _
Public Class AccountPolicyData
    Private _id As Integer
    Private _name As String

    Public Sub New()

    End Sub

    Public Sub New(id As Integer, name As String)
        _id = id
        _name = name
    End Sub

    Property Id() As Integer
        Get
            Return _id
        End Get
        Set(value As Integer)
            _id = value
        End Set
    End Property

    Property Name() As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property
End Class
