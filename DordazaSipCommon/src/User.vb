''' <summary>
''' Serializable SIP user account holding a name, password, address of record, modules string, site
''' Guid, user and group ids, and an active or paused status. All constructors chain into the
''' seven-argument one, which fills in user id 0, group id 1 and Actived status when they are not
''' given. The Master* and StatusValue properties mirror the Identify and enum members as plain
''' integers. The string setters normalise input, while the constructor stores it as given.
''' </summary>
<Serializable()> _
Public Class User

    Private _SiteId As Guid
    Public Overridable Property SiteId() As Guid
        Get
            Return _SiteId
        End Get
        Set(value As Guid)
            _SiteId = value
        End Set
    End Property

    Private m_AOR As String = ""
    Private m_Password As String = ""
    Private m_UserName As String = ""
    Private m_UserId As Identify

    Private m_modules As String = ""
    Private Const DefaultUserGroupId As Integer = 1
    Private Const DefaultEmptyUserUserId As Integer = 0


    Private m_userGroupId As Identify = New Identify(DefaultUserGroupId)
    Private m_status As SipUserStatus = SipUserStatus.Actived

    Public Sub New(userName As String, password As String, aor As String)
        ' The three-argument form adds empty modules and user id 0.
        Me.New(userName, password, aor, "", Identify.NewIdentify(DefaultEmptyUserUserId))
    End Sub

    Public Sub New()
        Me.New("", "", "", "", Identify.NewIdentify(DefaultEmptyUserUserId))

    End Sub

    Public Sub New(userName As String, password As String, aor As String, modules As String, userId As Identify)
        Me.New(userName, password, aor, modules, userId, Identify.NewIdentify(DefaultUserGroupId), SipUserStatus.Actived)

    End Sub



    Public Sub New(userName As String, password As String, aor As String, modules As String, userId As Identify, userGroupId As Identify, status As SipUserStatus)
        m_UserId = userId
        m_Password = password
        m_UserName = userName
        m_AOR = aor
        m_modules = modules
        m_userGroupId = userGroupId
        m_status = status

    End Sub

    Public Overridable Property Modules() As String
        Get
            Return m_modules
        End Get
        Set(value As String)
            ' Nothing is stored as an empty string, so Modules set through this property never
            ' returns Nothing; the constructor does not apply this rule.
            If value Is Nothing Then
                m_modules = ""

            Else
                m_modules = value
            End If
        End Set
    End Property

    Public Overridable Property UserId() As Identify
        Get
            Return m_UserId
        End Get
        Set(value As Identify)
            m_UserId = value
        End Set
    End Property

    Public Overridable Property AddressOfRecord() As String
        Get
            Return m_AOR
        End Get
        Set(value As String)
            ' Trim removes surrounding whitespace but throws NullReferenceException on Nothing;
            ' the Password and UserName setters behave the same way.
            m_AOR = value.Trim
        End Set
    End Property

    Public Overridable Property Password() As String
        Get
            Return m_Password
        End Get
        Set(value As String)
            m_Password = value.Trim
        End Set
    End Property

    Public Overridable Property UserName() As String
        Get
            Return m_UserName
        End Get
        Set(value As String)
            m_UserName = value.Trim
        End Set
    End Property


    Public Overridable Property UserGroupId() As Identify
        Get
            Return m_userGroupId
        End Get
        Set(value As Identify)
            m_userGroupId = value
        End Set
    End Property

    Public Overridable Property MasterUserId() As Integer
        Get
            Return m_UserId.Id
        End Get
        Set(value As Integer)
            ' Replaces m_UserId with a new Identify instead of changing its Id, so an Identify
            ' shared with other objects is left untouched.
            m_UserId = Identify.NewIdentify(value)
        End Set
    End Property


    Public Overridable Property MasterUserGroupId() As Integer
        Get
            Return m_userGroupId.Id
        End Get
        Set(value As Integer)
            m_userGroupId = Identify.NewIdentify(value)
        End Set
    End Property

    Public Overridable Property Status() As SipUserStatus
        Get
            Return m_status
        End Get
        Set(value As SipUserStatus)
            m_status = value
        End Set
    End Property

    Public Overridable Property StatusValue() As Integer
        Get
            ' Returns the underlying numeric value of the SipUserStatus member, whatever that enum
            ' assigns.
            Return Status

        End Get
        Set(value As Integer)
            ' Only 1 maps to Actived; 0 and any other number, such as 2 or -1, map to Paused.
            Select Case value
                Case 0
                    Status = SipUserStatus.Paused

                Case 1
                    Status = SipUserStatus.Actived
                Case Else
                    Status = SipUserStatus.Paused
            End Select


        End Set
    End Property
End Class
