' Serializable flat record that joins call-record fields with account-detail fields. The
' call-record fields are caller and called identities, address, port and user agent, call and
' dialog identifiers, accounting start and stop times, and session length. The account-detail
' fields are amount, user, group, worker name, description and creation time. Four enum properties
' (CallerCallingType, CalledCallingType, ServiceType and Callway) each have an Integer twin whose
' getter returns the enum's number and whose setter decodes a stored code, so code that handles
' only integers can fill the object. Most call-record members are Overridable, so a derived class
' can replace them.
Imports Dordaza.Sip.Common

''' <summary>
''' Every field type here (Guid, String, numeric, DateTime and enums) must stay serializable. Adding
''' a field of a non-serializable type would make serializing an instance fail.
''' </summary>
<Serializable()> _
Public Class AccountDetailHistoryData
    Private _AccountDetailHistoryId As Guid
    Public Property AccountDetailHistoryId() As Guid
        Get
            Return _AccountDetailHistoryId
        End Get
        Set(ByVal value As Guid)
            _AccountDetailHistoryId = value
        End Set
    End Property
#Region "Copy By CdrMasterBO"

    ''' <summary>
    ''' Overridable, like most members in this region, so a derived class may replace its getter and
    ''' setter.
    ''' </summary>
    Private _CdrMasterId As Guid
    Public Overridable Property CdrMasterId() As Guid
        Get
            Return _CdrMasterId
        End Get
        Set(ByVal value As Guid)
            _CdrMasterId = value
        End Set
    End Property
	
    ''' <summary>
    ''' CallerId, CallerPrivateId and CallerPublicId are three separate strings; none is derived
    ''' from another, and each holds only what was assigned to it.
    ''' </summary>
    Private _CallerId As String
    Public Overridable Property CallerId() As String
        Get
            Return _CallerId
        End Get
        Set(ByVal value As String)
            _CallerId = value
        End Set
    End Property
	
	
    ''' <summary>
    ''' Address and port are stored as given, with no format or range check. An unset port reads as
    ''' 0.
    ''' </summary>
    Private _CallerPublicIP As String
    Public Overridable Property CallerPublicIP() As String
        Get
            Return _CallerPublicIP
        End Get
        Set(ByVal value As String)
            _CallerPublicIP = value
        End Set
    End Property
	
	
    Private _CallerPublicPort As Integer
    Public Overridable Property CallerPublicPort() As Integer
        Get
            Return _CallerPublicPort
        End Get
        Set(ByVal value As Integer)
            _CallerPublicPort = value
        End Set
    End Property
	
	
    Private _CallerUserAgent As String
    Public Overridable Property CallerUserAgent() As String
        Get
            Return _CallerUserAgent
        End Get
        Set(ByVal value As String)
            _CallerUserAgent = value
        End Set
    End Property
	
	
    ''' <summary>
    ''' CallID and DialogId are independent strings; neither is checked against or derived from the
    ''' other here.
    ''' </summary>
    Private _CallID As String
    Public Overridable Property CallID() As String
        Get
            Return _CallID
        End Get
        Set(ByVal value As String)
            _CallID = value
        End Set
    End Property
	
	
    Private _CalledId As String
    Public Overridable Property CalledId() As String
        Get
            Return _CalledId
        End Get
        Set(ByVal value As String)
            _CalledId = value
        End Set
    End Property
	
	
    Private _DialogId As String
    Public Overridable Property DialogId() As String
        Get
            Return _DialogId
        End Get
        Set(ByVal value As String)
            _DialogId = value
        End Set
    End Property
	
	
    ''' <summary>
    ''' An unset start or stop time reads as DateTime.MinValue, because DateTime is a value type.
    ''' </summary>
    Private _AcctStartTime As DateTime
    Public Overridable Property AcctStartTime() As DateTime
        Get
            Return _AcctStartTime
        End Get
        Set(ByVal value As DateTime)
            _AcctStartTime = value
        End Set
    End Property
	
	
    Private _AcctStopTime As DateTime
    Public Overridable Property AcctStopTime() As DateTime
        Get
            Return _AcctStopTime
        End Get
        Set(ByVal value As DateTime)
            _AcctStopTime = value
        End Set
    End Property
	
	
    ''' <summary>
    ''' Stored as assigned. Nothing here computes it from AcctStartTime and AcctStopTime, so the
    ''' three values can disagree.
    ''' </summary>
    Private _SessionTime As Long
    Public Overridable Property SessionTime() As Long
        Get
            Return _SessionTime
        End Get
        Set(ByVal value As Long)
            _SessionTime = value
        End Set
    End Property
	
	
    Private _ByeUser As String
    Public Overridable Property ByeUser() As String
        Get
            Return _ByeUser
        End Get
        Set(ByVal value As String)
            _ByeUser = value
        End Set
    End Property
	
    ''' <summary>
    ''' Defaults to Guid.Empty when unset, as does AccountDetailId further down.
    ''' </summary>
    Private _CdrDetailId As Guid
    Public Overridable Property CdrDetailId() As Guid
        Get
            Return _CdrDetailId
        End Get
        Set(ByVal value As Guid)
            _CdrDetailId = value
        End Set
    End Property
	
	
	
    ''' <summary>
    ''' Unlike its Integer twin and the called-side pair, CallerCallingType is not Overridable.
    ''' </summary>
    Private _CallerCallingType As CallingType
    Public Property CallerCallingType() As CallingType
        Get
            Return _CallerCallingType
        End Get
        Set(ByVal value As CallingType)
            _CallerCallingType = value
        End Set
    End Property
    ''' <summary>
    ''' The setter decodes through buildCallingType, so only codes 1 to 4 produce a named member.
    ''' Assigning CallerCallingType directly skips that mapping and stores whatever enum value is
    ''' passed.
    ''' </summary>
    Public Overridable Property CallerCallingTypeValue() As Integer
        Get
            Return CallerCallingType
        End Get
        Set(ByVal value As Integer)
            CallerCallingType = buildCallingType(value)
        End Set
    End Property
    ''' <summary>
    ''' Maps stored codes 1 to 4 onto named CallingType members. 0 and any other code become Unknown
    ''' (-1); for example, a stored 9 reads back as -1.
    ''' </summary>
    Private Function buildCallingType(ByVal value As Integer) As CallingType
        Select Case value
            Case 0
                Return CallingType.Unknown
            Case 1
                Return CallingType.Method
            Case 2
                Return CallingType.Get
            Case 3
                Return CallingType.Subscribe
            Case 4
                Return CallingType.Let
            Case Else
                Return CallingType.Unknown
        End Select
    End Function
	
	
    ''' <summary>
    ''' Domain and user-group ids are plain integers that read as 0 when unset. No lookup or check
    ''' against known ids happens here.
    ''' </summary>
    Private _CallerDomainId As Integer
    Public Overridable Property CallerDomainId() As Integer
        Get
            Return _CallerDomainId
        End Get
        Set(ByVal value As Integer)
            _CallerDomainId = value
        End Set
    End Property
	
	
    Private _CallerPrivateId As String
    Public Overridable Property CallerPrivateId() As String
        Get
            Return _CallerPrivateId
        End Get
        Set(ByVal value As String)
            _CallerPrivateId = value
        End Set
    End Property
	
	
    Private _CallerUserGroupId As Integer
    Public Overridable Property CallerUserGroupId() As Integer
        Get
            Return _CallerUserGroupId
        End Get
        Set(ByVal value As Integer)
            _CallerUserGroupId = value
        End Set
    End Property
	
	
    Private _CalledCallingType As CallingType
    Public Overridable Property CalledCallingType() As CallingType
        Get
            Return _CalledCallingType
        End Get
        Set(ByVal value As CallingType)
            _CalledCallingType = value
        End Set
    End Property
    ''' <summary>
    ''' Uses the same buildCallingType mapping as the caller side, so a given code decodes to the
    ''' same member for both parties.
    ''' </summary>
    Public Overridable Property CalledCallingTypeValue() As Integer
        Get
            Return CalledCallingType
        End Get
        Set(ByVal value As Integer)
            CalledCallingType = buildCallingType(value)
        End Set
    End Property
    Private _CalledDomainId As Integer
    Public Overridable Property CalledDomainId() As Integer
        Get
            Return _CalledDomainId
        End Get
        Set(ByVal value As Integer)
            _CalledDomainId = value
        End Set
    End Property
	
	
    Private _CalledPrivateId As String
    Public Overridable Property CalledPrivateId() As String
        Get
            Return _CalledPrivateId
        End Get
        Set(ByVal value As String)
            _CalledPrivateId = value
        End Set
    End Property
	
	
    Private _CalledUserGroupId As Integer
    Public Overridable Property CalledUserGroupId() As Integer
        Get
            Return _CalledUserGroupId
        End Get
        Set(ByVal value As Integer)
            _CalledUserGroupId = value
        End Set
    End Property
	
	
    Private _Order As Integer
    Public Overridable Property Order() As Integer
        Get
            Return _Order
        End Get
        Set(ByVal value As Integer)
            _Order = value
        End Set
    End Property
	
	
    Private _CallerPublicId As String
    Public Overridable Property CallerPublicId() As String
        Get
            Return _CallerPublicId
        End Get
        Set(ByVal value As String)
            _CallerPublicId = value
        End Set
    End Property
	
	
    Private _CalledPublicId As String
    Public Overridable Property CalledPublicId() As String
        Get
            Return _CalledPublicId
        End Get
        Set(ByVal value As String)
            _CalledPublicId = value
        End Set
    End Property
	
	
	
    ''' <summary>
    ''' Until ServiceType or ServiceTypeValue is assigned, this holds the enum's default (zero)
    ''' value.
    ''' </summary>
    Private _ServiceType As CallingServiceType
    Public Overridable Property ServiceType() As CallingServiceType
        Get
            Return _ServiceType
        End Get
        Set(ByVal value As CallingServiceType)
            _ServiceType = value
        End Set
    End Property
    ''' <summary>
    ''' The setter decodes through BuildServiceType, so any code outside 1 to 3 is stored as err.
    ''' For example, setting 7 and then reading it back gives err's underlying number, not 7.
    ''' </summary>
    Public Overridable Property ServiceTypeValue() As Integer
        Get
            Return ServiceType
        End Get
        Set(ByVal value As Integer)
            ServiceType = BuildServiceType(value)
        End Set
    End Property
    ''' <summary>
    ''' Codes 1, 2 and 3 select usage, balance and fee. Code 500 and every other code, including 0
    ''' and negative numbers, fall to err, so the explicit 500 case gives the same result as Case
    ''' Else.
    ''' </summary>
    Private Function BuildServiceType(ByVal value As Integer) As CallingServiceType
        Select Case value
            Case 1
                Return CallingServiceType.usage
            Case 2
                Return CallingServiceType.balance
            Case 3
                Return CallingServiceType.fee
            Case 500
                Return CallingServiceType.err
            Case Else
                Return CallingServiceType.err
        End Select

    End Function

#End Region
    ''' <summary>
    ''' From here on, the members match AccountDetailData's in name and type.
    ''' </summary>
    Private _AccountDetailId As Guid
    Public Property AccountDetailId() As Guid
        Get
            Return _AccountDetailId
        End Get
        Set(ByVal value As Guid)
            _AccountDetailId = value
        End Set
    End Property

    Private _PrivateUserId As Integer
    Public Property PrivateUserId() As Integer
        Get
            Return _PrivateUserId
        End Get
        Set(ByVal value As Integer)
            _PrivateUserId = value
        End Set
    End Property

    Private _Amount As Decimal
    Public Property Amount() As Decimal
        Get
            Return _Amount
        End Get
        Set(ByVal value As Decimal)
            _Amount = value
        End Set
    End Property

    Private _SessionWorkerName As String
    Public Property SessionWorkerName() As String
        Get
            Return _SessionWorkerName
        End Get
        Set(ByVal value As String)
            _SessionWorkerName = value
        End Set
    End Property

    Private _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    ''' <summary>
    ''' Only 0 and 1 are decoded, to Consumption and Receive. Any other code matches no case and
    ''' leaves Callway unchanged; for example, setting 5 keeps the earlier value, or the enum's
    ''' default on a new instance.
    ''' </summary>
    Public Property CallwayValue() As Integer
        Get
            Return Callway
        End Get
        Set(ByVal value As Integer)
            Select Case value
                Case 0
                    Callway = CallingWay.Consumption
                Case 1
                    Callway = CallingWay.Receive
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Backing store for both Callway and CallwayValue. CallwayValue reads and writes it through
    ''' the Callway property, never this field directly.
    ''' </summary>
    Private _Callway As CallingWay
    Public Property Callway() As CallingWay
        Get
            Return _Callway
        End Get
        Set(ByVal value As CallingWay)
            _Callway = value
        End Set
    End Property

    Private _UserGroupId As Integer
    Public Property UserGroupId() As Integer
        Get
            Return _UserGroupId
        End Get
        Set(ByVal value As Integer)
            _UserGroupId = value
        End Set
    End Property

    Private _AccountUserName As String
    Public Property AccountUserName() As String
        Get
            Return _AccountUserName
        End Get
        Set(ByVal value As String)
            _AccountUserName = value
        End Set
    End Property

    Private _CreateDateTime As DateTime
    Public Property CreateDateTime() As DateTime
        Get
            Return _CreateDateTime
        End Get
        Set(ByVal value As DateTime)
            _CreateDateTime = value
        End Set
    End Property
End Class
