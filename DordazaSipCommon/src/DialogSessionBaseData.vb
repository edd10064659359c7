''' <summary>
''' Serializable snapshot of one dialog session. It holds two integer keys, the Call-ID, a
''' DialogStatus, the caller's id, public IP, port and user agent, the called id, creation, start
''' and stop times, a session length and ByeUser. It carries the same call facts as CdrMasterData,
''' with CreateTime and SessionTimes in place of CreateDateTime and SessionTime. Every property
''' simply stores and returns its field.
''' </summary>
<Serializable()> _
Public Class DialogSessionBaseData
    ''' <summary>
    ''' Integer key. DialogSystem's lookup, hang-up and remove calls take an Integer parameter that
    ''' is also named LocalKey.
    ''' </summary>
    Private _LocalKey As Integer

    Public Property LocalKey() As Integer
        Get
            Return _LocalKey
        End Get
        Set(ByVal value As Integer)
            _LocalKey = value
        End Set
    End Property

    Private _RemoteKey As Integer

    Public Property RemoteKey() As Integer
        Get
            Return _RemoteKey
        End Get
        Set(ByVal value As Integer)
            _RemoteKey = value
        End Set
    End Property

    Private _CallID As String

    Public Property CallID() As String
        Get
            Return _CallID
        End Get
        Set(ByVal value As String)
            _CallID = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the DialogStatus member with value 0 until assigned.
    ''' </summary>
    Private _Status As DialogStatus

    Public Property Status() As DialogStatus
        Get
            Return _Status
        End Get
        Set(ByVal value As DialogStatus)
            _Status = value
        End Set
    End Property

    Private _CallerId As String

    Public Property CallerId() As String
        Get
            Return _CallerId
        End Get
        Set(ByVal value As String)
            _CallerId = value
        End Set
    End Property

    Private _CallerPublicIP As String

    Public Property CallerPublicIP() As String
        Get
            Return _CallerPublicIP
        End Get
        Set(ByVal value As String)
            _CallerPublicIP = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Integer with no range check; nothing here keeps it within 0–65535.
    ''' </summary>
    Private _CallerPublicPort As Integer

    Public Property CallerPublicPort() As Integer
        Get
            Return _CallerPublicPort
        End Get
        Set(ByVal value As Integer)
            _CallerPublicPort = value
        End Set
    End Property

    Private _CallerUserAgent As String

    Public Property CallerUserAgent() As String
        Get
            Return _CallerUserAgent
        End Get
        Set(ByVal value As String)
            _CallerUserAgent = value
        End Set
    End Property

    Private _CalledId As String

    Public Property CalledId() As String
        Get
            Return _CalledId
        End Get
        Set(ByVal value As String)
            _CalledId = value
        End Set
    End Property

    ''' <summary>
    ''' Date fields start at Date.MinValue. Because Date is a value type, an unset time can't be
    ''' Nothing, so readers must treat MinValue as not set.
    ''' </summary>
    Private _CreateTime As Date

    Public Property CreateTime() As Date
        Get
            Return _CreateTime
        End Get
        Set(ByVal value As Date)
            _CreateTime = value
        End Set
    End Property

    Private _AcctStartTime As Date

    Public Property AcctStartTime() As Date
        Get
            Return _AcctStartTime
        End Get
        Set(ByVal value As Date)
            _AcctStartTime = value
        End Set
    End Property
    Private _AcctStopTime As Date

    Public Property AcctStopTime() As Date
        Get
            Return _AcctStopTime
        End Get
        Set(ByVal value As Date)
            _AcctStopTime = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as given: it isn't computed from AcctStartTime and AcctStopTime, so whoever sets those
    ''' must set this too.
    ''' </summary>
    Private _SessionTimes As Long

    Public Property SessionTimes() As Long
        Get
            Return _SessionTimes
        End Get
        Set(ByVal value As Long)
            _SessionTimes = value
        End Set
    End Property

    Private _ByeUser As String

    Public Property ByeUser() As String
        Get
            Return _ByeUser
        End Get
        Set(ByVal value As String)
            _ByeUser = value
        End Set
    End Property
End Class
