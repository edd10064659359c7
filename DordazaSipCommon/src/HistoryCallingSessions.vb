''' <summary>
''' Ordered, serializable history of calling sessions under one Guid. Add stamps each session with
''' the next order number, starting at 0, makes it Current and appends it. A session's Order
''' therefore equals its index in Array and in the indexer. Array returns the inner list itself, so
''' adding to that list directly skips both the numbering and Current.
''' </summary>
<Serializable()> _
Public Class HistoryCallingSessions
    Private _list As IList(Of CallingSession)
    Private _id As Guid
    Private _order As Integer = 0

    Public ReadOnly Default Property Item(ByVal i As Int32) As CallingSession
        Get
            Return _list(i)
        End Get
    End Property

    Public Sub New()
        Me.New(Guid.NewGuid())
    End Sub

    Public Sub New(ByVal id As Guid)
        _id = id
        _list = New List(Of CallingSession)()
    End Sub

    Public Sub Add(ByVal session As CallingSession)
        session.Order = _order
        _current = session
        _list.Add(session)
        _order = _order + 1
    End Sub

    Public ReadOnly Property Array() As IList(Of CallingSession)
        Get
            Return _list
        End Get
    End Property


    Public ReadOnly Property ID() As Guid
        Get
            Return _id
        End Get
    End Property

    Private _current As CallingSession

    Public ReadOnly Property Current() As CallingSession
        Get
            Return _current
        End Get
    End Property

End Class
