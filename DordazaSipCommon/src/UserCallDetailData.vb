''' <summary>
''' A plain mutable record, marked Serializable, that carries one call detail row. It holds a Guid
''' key, the caller and called identifiers and their group ids, the accounting start and stop times,
''' a session length, an amount, and several other string and integer attributes. IUserCdrControl
''' returns lists of this type. Every property is a direct get or set over a private field with no
''' validation, so any value is stored as given, including Nothing strings and negative numbers.
''' Because the class is Serializable, its private field names and types form part of its binary
''' serialized shape.
''' </summary>
<Serializable()> _
Public Class UserCallDetailData

    ''' <summary>
    ''' Guid key of the row; it is Guid.Empty after the parameterless constructor runs.
    ''' </summary>
    Private _CdrDetailId As Guid

    Public Property CdrDetailId() As Guid
        Get
            Return _CdrDetailId
        End Get
        Set(ByVal value As Guid)
            _CdrDetailId = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a raw Integer rather than as a CallingType, so any integer value is accepted.
    ''' </summary>
    Private _CallerCallingType As Integer
    Public Property CallerCallingType() As Integer
        Get
            Return _CallerCallingType
        End Get
        Set(ByVal value As Integer)
            _CallerCallingType = value
        End Set
    End Property

    ''' <summary>
    ''' Group ids of the caller and the called party, both 0 until they are assigned.
    ''' </summary>
    Private _CallerUserGroupId As Integer
    Public Property CallerUserGroupId() As Integer
        Get
            Return _CallerUserGroupId
        End Get
        Set(ByVal value As Integer)
            _CallerUserGroupId = value
        End Set
    End Property

    Private _CalledUserGroupId As Integer
    Public Property CalledUserGroupId() As Integer
        Get
            Return _CalledUserGroupId
        End Get
        Set(ByVal value As Integer)
            _CalledUserGroupId = value
        End Set
    End Property

    Private _CallerPrivateId As Integer

    Public Property CallerPrivateId() As Integer
        Get
            Return _CallerPrivateId
        End Get
        Set(ByVal value As Integer)
            _CallerPrivateId = value
        End Set
    End Property


    'Cdr
    Private _callerId As String
    ''' <summary>
    ''' Caller and called identifiers; the three-argument constructor or their properties set them.
    ''' </summary>
    Private _calledId As String

    Private _callID As String

    ''' <summary>
    ''' The start and stop times default to DateTime.MinValue, and SessionTimes is stored separately
    ''' rather than computed from them here.
    ''' </summary>
    Private _acctStartTime As DateTime
    Private _acctStopTime As DateTime
    Private _sessionTimes As Long
    ''' <summary>
    ''' Decimal keeps monetary amounts exact; the default is 0.
    ''' </summary>
    Private _amount As Decimal

    'CdrDetail
    Private _byeUser As String
    Private _accountUserName As String

    Private _serviceType As Integer


    Public Sub New()

    End Sub

    ''' <summary>
    ''' The id is assigned through the CdrDetailId property, but the caller and called ids go
    ''' straight into their fields. As a result, a subclass that overrides the CallerId or CalledId
    ''' setter is not called during construction.
    ''' </summary>
    Public Sub New(ByVal id As Guid, ByVal callerId As String, ByVal calledId As String)
        Me.CdrDetailId = id
        _callerId = callerId
        _calledId = calledId
    End Sub


    'standard
    Public Overridable Property ServiceType() As Integer
        Get
            Return _serviceType
        End Get
        Set(ByVal value As Integer)
            _serviceType = value
        End Set
    End Property

    ''' <summary>
    ''' The Overridable properties that follow can be replaced by subclasses, while the private
    ''' fields underneath remain the serialized state.
    ''' </summary>
    Public Overridable Property AccountUserName() As String
        Get
            Return _accountUserName
        End Get
        Set(ByVal value As String)
            _accountUserName = value
        End Set
    End Property

    Public Overridable Property CallerId() As String
        Get
            Return _callerId
        End Get
        Set(ByVal value As String)
            _callerId = value
        End Set
    End Property

    Public Overridable Property CalledId() As String
        Get
            Return _calledId
        End Get
        Set(ByVal value As String)
            _calledId = value
        End Set
    End Property

    Public Overridable Property CallID() As String
        Get
            Return _callID
        End Get
        Set(ByVal value As String)
            _callID = value
        End Set
    End Property

    Public Overridable Property AcctStartTime() As DateTime
        Get
            Return _acctStartTime
        End Get
        Set(ByVal value As DateTime)
            _acctStartTime = value
        End Set
    End Property

    Public Overridable Property AcctStopTime() As DateTime
        Get
            Return _acctStopTime
        End Get
        Set(ByVal value As DateTime)
            _acctStopTime = value
        End Set
    End Property

    ''' <summary>
    ''' Set independently; nothing here keeps it consistent with AcctStartTime and AcctStopTime.
    ''' </summary>
    Public Overridable Property SessionTimes() As Long
        Get
            Return _sessionTimes
        End Get
        Set(ByVal value As Long)
            _sessionTimes = value
        End Set
    End Property

    Public Overridable Property Amount() As Decimal
        Get
            Return _amount
        End Get
        Set(ByVal value As Decimal)
            _amount = value
        End Set
    End Property

    Public Overridable Property ByeUser() As String
        Get
            Return _byeUser
        End Get
        Set(ByVal value As String)
            _byeUser = value
        End Set
    End Property


End Class
