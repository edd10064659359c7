''' <summary>
''' Text message between two SIP parties, with state for online delivery and for offline
''' retries.
''' </summary>
<Serializable()> _
Public Class MessageData
    ''' <summary>
    ''' Both Guid fields start as Guid.Empty, because neither the constructor nor any setter
    ''' generates a value. A caller must assign Id before two messages can be told apart by it.
    ''' </summary>
    Private _Id As Guid
    Private _BoardMessageId As Guid
    Private _Caller As String
    Private _Called As String
    ''' <summary>
    ''' The constructor leaves both status fields at the default of their types, so OnlineStates and
    ''' OffLineStatus hold that value until a caller sets them.
    ''' </summary>
    Private _OnlineStates As OnLineMessageStatus
    Private _Content As String
    Private _SIPRequest As String
    ''' <summary>
    ''' Starts as Nothing; CalleeId and MasterCalleeId both read and write this one field.
    ''' </summary>
    Private _CalleeId As Identify
    Private _IsOffline As Boolean
    Private _OffLineStatus As OffLineMessageStatus
    Private _MaxOfflineTrySendCount As Integer
    Private _CurrentOfflineTrySendCount As Integer
    ''' <summary>
    ''' Neither timestamp is filled in here, so both stay DateTime.MinValue until a caller sets
    ''' them.
    ''' </summary>
    Private _CreateDateTime As DateTime
    Private _LastDateTime As DateTime

    ''' <summary>
    ''' New messages start as online, with a retry limit of 5 and a current try count of 0.
    ''' </summary>
    Public Sub New()
        ' Assigned through the property setters, which only store the value, so the result is the
        ' same as writing the fields directly.
        IsOffline = False
        MaxOfflineTrySendCount = 5
    End Sub

    ''' <summary>
    ''' Integer view of CalleeId; setting 42 replaces CalleeId with a new Identify(42). The
    ''' getter throws NullReferenceException while CalleeId is Nothing, as it is after
    ''' construction.
    ''' </summary>
    Public Overridable Property MasterCalleeId() As Integer
        Get
            ' For example, after MasterCalleeId = 42 this returns 42, read from the Identify the
            ' setter created.
            Return CalleeId.Id
        End Get
        Set(value As Integer)
            ' NewIdentify(Integer) returns a fresh instance even for 0, never the shared
            ' Identify.Empty, so this setter never hands out an object that other code shares.
            CalleeId = Identify.NewIdentify(value)
        End Set
    End Property

    Public Property Id() As Guid
        Get
            Return _Id
        End Get
        Set(value As Guid)
            _Id = value
        End Set
    End Property

    Public Property BoardMessageId() As Guid
        Get
            Return _BoardMessageId
        End Get
        Set(value As Guid)
            _BoardMessageId = value
        End Set
    End Property

    Public Property Caller() As String
        Get
            Return _Caller
        End Get
        Set(value As String)
            _Caller = value
        End Set
    End Property

    Public Property Called() As String
        Get
            Return _Called
        End Get
        Set(value As String)
            _Called = value
        End Set
    End Property

    Public Property OnlineStates() As OnLineMessageStatus
        Get
            Return _OnlineStates
        End Get
        Set(value As OnLineMessageStatus)
            _OnlineStates = value
        End Set
    End Property

    Public Property Content() As String
        Get
            Return _Content
        End Get
        Set(value As String)
            _Content = value
        End Set
    End Property

    Public Property SIPRequest() As String
        Get
            Return _SIPRequest
        End Get
        Set(value As String)
            _SIPRequest = value
        End Set
    End Property

    Public Property CalleeId() As Identify
        Get
            Return _CalleeId
        End Get
        Set(value As Identify)
            ' The reference is stored as given, so if a caller later changes that Identify's Id,
            ' MasterCalleeId reports the new value.
            _CalleeId = value
        End Set
    End Property

    Public Property IsOffline() As Boolean
        Get
            Return _IsOffline
        End Get
        Set(value As Boolean)
            _IsOffline = value
        End Set
    End Property

    Public Property OffLineStatus() As OffLineMessageStatus
        Get
            Return _OffLineStatus
        End Get
        Set(value As OffLineMessageStatus)
            _OffLineStatus = value
        End Set
    End Property

    Public Property MaxOfflineTrySendCount() As Integer
        Get
            Return _MaxOfflineTrySendCount
        End Get
        Set(value As Integer)
            ' Any integer is stored, including 0 or a negative limit.
            _MaxOfflineTrySendCount = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class increments this count or compares it with MaxOfflineTrySendCount.
    ''' </summary>
    Public Property CurrentOfflineTrySendCount() As Integer
        Get
            Return _CurrentOfflineTrySendCount
        End Get
        Set(value As Integer)
            ' Likewise stored without a range check; for example, a count of 7 with a limit of 5
            ' is accepted.
            _CurrentOfflineTrySendCount = value
        End Set
    End Property

    Public Property CreateDateTime() As DateTime
        Get
            Return _CreateDateTime
        End Get
        Set(value As DateTime)
            _CreateDateTime = value
        End Set
    End Property

    Public Property LastDateTime() As DateTime
        Get
            Return _LastDateTime
        End Get
        Set(value As DateTime)
            _LastDateTime = value
        End Set
    End Property
End Class
