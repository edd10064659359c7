''' <summary>
''' Serializable pair of a rate-group Id and GroupName; the parameterless constructor leaves Id at 0
''' and GroupName as Nothing.
''' </summary>
<Serializable()> _
Public Class PstnRateGroupData
    Private _id As Integer
    Private _groupName As String

    Public Sub New()

    End Sub

    Public Sub New(id As Integer, groupName As String)
        _id = id
        _groupName = groupName
    End Sub

    Property Id() As Integer
        Get
            Return _id
        End Get
        Set(value As Integer)
            _id = value
        End Set
    End Property

    Property GroupName() As String
        Get
            Return _groupName
        End Get
        Set(value As String)
            _groupName = value
        End Set
    End Property
End Class
