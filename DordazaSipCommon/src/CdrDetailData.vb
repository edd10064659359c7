''' <summary>
''' Billing detail of one call. Each enum property has an Integer twin whose getter returns the
''' enum's number and whose setter decodes through a Build function.
''' </summary>
Public Class CdrDetailData

    ''' <summary>
    ''' The parameterless constructor sets nothing, so both Guid keys stay Guid.Empty, the Integer
    ''' ids and SequenceNumber stay 0, the strings stay Nothing and the enum properties hold the
    ''' numeric value 0 until a caller or loader assigns them.
    ''' </summary>
    Public Sub New()
    End Sub


    Public Overridable Property CdrDetailId() As Guid
        Get
            Return m_CdrDetailId
        End Get
        Set(ByVal value As Guid)
            m_CdrDetailId = value
        End Set
    End Property
    ''' <summary>
    ''' Backing field for CdrDetailId; a subclass that overrides the property can bypass it
    ''' entirely.
    ''' </summary>
    Private m_CdrDetailId As Guid
    Public Overridable Property CdrMasterId() As Guid
        Get
            Return m_CdrMasterId
        End Get
        Set(ByVal value As Guid)
            m_CdrMasterId = value
        End Set
    End Property
    Private m_CdrMasterId As Guid
    ''' <summary>
    ''' The enum property is the only storage for the caller type; CallerCallingTypeValue has no
    ''' field of its own and reads and writes through it.
    ''' </summary>
    Public Property CallerCallingType() As CallingType
    Public Overridable Property CallerCallingTypeValue() As Integer
        Get
            ' Returns the enum's own underlying number, not a code from buildCallingType, so a
            ' value read here and written back keeps its member only where the two numberings
            ' agree.
            Return CallerCallingType
        End Get
        Set(ByVal value As Integer)
            ' Out-of-range input never throws: setting 7 or -5 stores Unknown, and setting 2
            ' stores Get.
            CallerCallingType = buildCallingType(value)
        End Set
    End Property

    ''' <summary>
    ''' Values from 0 to 4 are mapped, and anything else becomes Unknown (-1).
    ''' </summary>
    Private Function buildCallingType(ByVal value As Integer) As CallingType
        ' No initial value is needed because every branch of the Select, Case Else included,
        ' assigns result.
        Dim result As CallingType
        ' Case Else also catches negative codes, so an incoming -1 maps to Unknown like any other
        ' unlisted number.
        Select Case value
            Case 0
                result = CallingType.SipUser
            Case 1
                result = CallingType.Method
            Case 2
                result = CallingType.Get
            Case 3
                result = CallingType.Subscribe
            Case 4
                result = CallingType.Let
            Case Else
                result = CallingType.Unknown
        End Select
        Return result
    End Function
    Public Overridable Property CallerDomainId() As Integer
        Get
            Return m_CallerDomainId
        End Get
        Set(ByVal value As Integer)
            m_CallerDomainId = value
        End Set
    End Property
    ''' <summary>
    ''' Domain and group ids are plain Integers with no range check, so an unset id reads as 0.
    ''' </summary>
    Private m_CallerDomainId As Integer
    ''' <summary>
    ''' Private ids are strings here, while CallingEntry.PrivateId is an Identify.
    ''' </summary>
    Public Overridable Property CallerPrivateId() As String
        Get
            Return m_CallerPrivateId
        End Get
        Set(ByVal value As String)
            m_CallerPrivateId = value
        End Set
    End Property
    Private m_CallerPrivateId As String
    ''' <summary>
    ''' Group ids are Integers here, while CallingEntry.UserGroupId is an Identify.
    ''' </summary>
    Public Overridable Property CallerUserGroupId() As Integer
        Get
            Return m_CallerUserGroupId
        End Get
        Set(ByVal value As Integer)
            m_CallerUserGroupId = value
        End Set
    End Property
    Private m_CallerUserGroupId As Integer
    ''' <summary>
    ''' Unlike CallerCallingType, this enum property is Overridable, so a subclass may change where
    ''' CalledCallingTypeValue's setter stores its decoded result.
    ''' </summary>
    Public Overridable Property CalledCallingType() As CallingType
    Public Overridable Property CalledCallingTypeValue() As Integer
        Get
            Return CalledCallingType
        End Get
        Set(ByVal value As Integer)
            ' Uses the same decoder as the caller side; for example, 4 stores Let and 10 stores
            ' Unknown.
            CalledCallingType = buildCallingType(value)
        End Set
    End Property
    Public Overridable Property CalledDomainId() As Integer
        Get
            Return m_CalledDomainId
        End Get
        Set(ByVal value As Integer)
            m_CalledDomainId = value
        End Set
    End Property
    Private m_CalledDomainId As Integer
    Public Overridable Property CalledPrivateId() As String
        Get
            Return m_CalledPrivateId
        End Get
        Set(ByVal value As String)
            m_CalledPrivateId = value
        End Set
    End Property
    Private m_CalledPrivateId As String
    Public Overridable Property CalledUserGroupId() As Integer
        Get
            Return m_CalledUserGroupId
        End Get
        Set(ByVal value As Integer)
            m_CalledUserGroupId = value
        End Set
    End Property
    Private m_CalledUserGroupId As Integer
    ''' <summary>
    ''' Stored as given with no validation or uniqueness check; it reads 0 when never set.
    ''' </summary>
    Public Overridable Property SequenceNumber() As Integer
        Get
            Return m_SequenceNumber
        End Get
        Set(ByVal value As Integer)
            m_SequenceNumber = value
        End Set
    End Property
    Private m_SequenceNumber As Integer
    Public Overridable Property CallerPublicId() As String
        Get
            Return m_CallerPublicId
        End Get
        Set(ByVal value As String)
            m_CallerPublicId = value
        End Set
    End Property
    Private m_CallerPublicId As String
    Public Overridable Property CalledPublicId() As String
        Get
            Return m_CalledPublicId
        End Get
        Set(ByVal value As String)
            m_CalledPublicId = value
        End Set
    End Property
    Private m_CalledPublicId As String
    ''' <summary>
    ''' Holds the same CallingServiceType enum that CallingService.GetServiceType returns, and it is
    ''' also the storage behind ServiceTypeValue.
    ''' </summary>
    Public Overridable Property ServiceType() As CallingServiceType
        Get
            Return m_ServiceType
        End Get
        Set(ByVal value As CallingServiceType)
            m_ServiceType = value
        End Set
    End Property
    Private m_ServiceType As CallingServiceType
    Public Overridable Property ServiceTypeValue() As Integer
        Get
            ' Implicitly widens the enum to Integer; the number returned is the enum's own, which
            ' BuildServiceType decodes only when it equals 1, 2 or 3.
            Return ServiceType
        End Get
        Set(ByVal value As Integer)
            ' For example, 2 stores InternationalPSTN, while 0 or 9 stores Unknown, so an unknown
            ' code never raises an error.
            ServiceType = BuildServiceType(value)
        End Set
    End Property

    ''' <summary>
    ''' 1 is DomesticPSTN, 2 is InternationalPSTN and 3 is SipDomain. 500 and every other value, 0
    ''' included, become Unknown. A value survives a get/set round trip only when the enum's own
    ''' number matches these codes.
    ''' </summary>
    Private Function BuildServiceType(ByVal value As Integer) As CallingServiceType
        Select Case value
            Case 1
                Return CallingServiceType.DomesticPSTN
            Case 2
                Return CallingServiceType.InternationalPSTN
            Case 3
                Return CallingServiceType.SipDomain
            Case 500
                Return CallingServiceType.Unknown
            Case Else
                Return CallingServiceType.Unknown
        End Select
    End Function
End Class
