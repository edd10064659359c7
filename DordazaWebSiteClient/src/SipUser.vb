' Wraps one stored user record (UserInfo) as a SIP user and keeps per-user settings as strings in
' its Modules collection. These settings are the account policy and PSTN rate group ids, the bank
' account id, and a serialized call-forwarding script under "CallingForward". Getters load the
' related objects lazily and cache them, and setters write the ids back into Modules. Nothing is
' persisted until Update rewrites those entries, raises PreUpdate and saves the record. The shared
' Create overloads fill in defaults step by step before a single store call, and the CDR methods
' turn a year, month or day into a time range.
Imports Dordaza.Sip.Common
Imports Dordaza.Sip.SystemFrameworks

''' <summary>
''' Sip用户
''' </summary>
''' <remarks></remarks>
Public Class SipUser
    ''' <summary>
    ''' Shared by every instance and used for lookups, the id probing in Create, listing and
    ''' deletion.
    ''' </summary>
    Dim Shared _worker As UserSystem = New UserSystem
    ''' <summary>
    ''' Cache for the public "Users" group, filled on the first Create call that needs it. If no
    ''' such group exists it stays Nothing and the lookup is repeated on the next call.
    ''' </summary>
    Dim Shared _defaultSipGroup As SipUserGroup
    Dim _bank As Bank
    Dim _userConfigScript As UserConfigScript
    ''' <summary>
    ''' One serializer shared by all instances, converting the forwarding script to and from the
    ''' "CallingForward" Modules entry.
    ''' </summary>
    Dim Shared ser As New Serialize(Of UserConfigScript)
    ''' <summary>
    ''' Raised inside Update after the policy and rate group ids are written but before the
    ''' forwarding script is serialized and the record saved, so changes a handler makes to
    ''' forwarding or Modules are still saved.
    ''' </summary>
    Event PreUpdate()
    Dim _pstnRateGroup As PstnRateGroup
    ''' <summary>
    ''' Loaded lazily. A missing "PstnRateGroup" entry is first set to "1", so group 1 is the
    ''' fallback. The setter ignores Nothing; otherwise the group id goes into Modules at once.
    ''' </summary>
    Property PstnRateGroup() As PstnRateGroup
        Get
            If _pstnRateGroup Is Nothing Then
                If _userInfo.Modules("PstnRateGroup") Is Nothing Then
                    _userInfo.Modules("PstnRateGroup") = "1"
                End If
                _pstnRateGroup = Client.PstnRateGroup.GetPstnRateGroup(_userInfo.Modules("PstnRateGroup"))
            End If
            Return _pstnRateGroup
        End Get
        Set(ByVal value As PstnRateGroup)
            If Not value Is Nothing Then
                _pstnRateGroup = value
                _userInfo.Modules("PstnRateGroup") = CStr(value.Id)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The record every property reads and writes. Changes stay in memory until Update saves them,
    ''' or in Create until AddUser stores them.
    ''' </summary>
    Dim _userInfo As UserInfo
    ''' <summary>
    ''' Caches that stay Nothing until the matching getter or setter runs.
    ''' </summary>
    Dim _userGroup As SipUserGroup = Nothing
    Dim _accountPolicy As AccountPolicy = Nothing
    Dim _authorization As Authorization

    ''' <summary>
    ''' Used by the GetUser and GetUsers lookups to wrap a raw User.
    ''' </summary>
    Private Sub New(ByVal userData As User)
        Me.New(New UserInfo(userData))
    End Sub

    ''' <summary>
    ''' _userInfo must be set before InitUserConfigScript, which may write into its Modules.
    ''' Authorization receives Me last, once the other fields are set.
    ''' </summary>
    Sub New(ByVal userinfo As UserInfo)
        _userInfo = userinfo
        _bank = New Bank()
        _userConfigScript = InitUserConfigScript(userinfo)
        _authorization = New Authorization(Me)
    End Sub

    ''' <summary>
    ''' With no "CallingForward" entry, an empty script is created and its serialized form is
    ''' written into Modules at once, so the entry exists from then on. Otherwise the stored script
    ''' is deserialized.
    ''' </summary>
    Private Function InitUserConfigScript(ByVal info As UserInfo) As UserConfigScript
        If info.Modules("CallingForward") Is Nothing Then
            Dim scripts As New UserConfigScript
            _userInfo.Modules("CallingForward") = ser.Serialize(scripts)
            Return scripts
        End If
        Return ser.Deserialize(info.Modules("CallingForward"))
    End Function

    ''' <summary>
    ''' The forwarding setters only change _userConfigScript. The Modules entry is rewritten only
    ''' here, and Update is the only caller.
    ''' </summary>
    Private Sub SaveUserConfigScript()
        _userInfo.Modules("CallingForward") = ser.Serialize(_userConfigScript)
    End Sub

    ''' <summary>
    ''' 得到或设置无条件转移号码
    ''' </summary>
    ''' <value>无条件转移号码</value>
    ''' <returns>无条件转移号码</returns>
    ''' <remarks></remarks>
    Public Property TermlessForwardUri() As String
        Get
            Return _userConfigScript.TermlessForwardUri
        End Get
        Set(ByVal value As String)
            ' The flag follows the value. Any non-empty string turns forwarding on, and Nothing or
            ' a zero-length string turns it off. Setting "" therefore both clears the number and
            ' disables the forward.
            _userConfigScript.TermlessForwardUri = value
            If Not (value Is Nothing) AndAlso value.Length > 0 Then
                _userConfigScript.IsTermlessForward = True
            Else
                _userConfigScript.IsTermlessForward = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' 得到或设置无人应答时转移号码
    ''' </summary>
    ''' <value>无人应答时转移号码</value>
    ''' <returns>无人应答时转移号码</returns>
    ''' <remarks></remarks>
    Public Property NoAnserForwardUri() As String
        Get
            Return _userConfigScript.NoAnserForwardUri
        End Get
        Set(ByVal value As String)
            ' Same flag rule as TermlessForwardUri, applied to the no-answer forward.
            _userConfigScript.NoAnserForwardUri = value
            If Not (value Is Nothing) AndAlso value.Length > 0 Then
                _userConfigScript.IsNoAnserForward = True
            Else
                _userConfigScript.IsNoAnserForward = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' 得到或设置忙时转移号码
    ''' </summary>
    ''' <value>忙时转移号码</value>
    ''' <returns>忙时转移号码</returns>
    ''' <remarks></remarks>
    Public Property OnBusyForwardUri() As String
        Get
            Return _userConfigScript.OnBusyForwardUri
        End Get
        Set(ByVal value As String)
            ' Same flag rule as TermlessForwardUri, applied to the busy forward.
            _userConfigScript.OnBusyForwardUri = value
            If Not (value Is Nothing) AndAlso value.Length > 0 Then
                _userConfigScript.IsOnBusyForward = True
            Else
                _userConfigScript.IsOnBusyForward = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property and the plain ones after it read and write the record directly, with no
    ''' validation.
    ''' </summary>
    Public Property AddressOfRecord() As String
        Get
            Return _userInfo.AddressOfRecord
        End Get
        Set(ByVal value As String)
            _userInfo.AddressOfRecord = value
        End Set
    End Property

    ''' <summary>
    ''' 得到用户唯一Id, 相当于主键
    ''' </summary>
    Public Property Id() As Identify
        Get
            Return _userInfo.UserId
        End Get
        Set(ByVal value As Identify)
            _userInfo.UserId = value
        End Set
    End Property


    ''' <summary>
    ''' 得到用户帐号
    ''' </summary>
    Public Property UserName() As String
        Get
            Return _userInfo.UserName
        End Get
        Set(ByVal value As String)
            _userInfo.UserName = value
        End Set
    End Property

    Public Property Status() As SipUserStatus
        Get
            Return _userInfo.Status
        End Get
        Set(ByVal value As SipUserStatus)
            _userInfo.Status = value
        End Set
    End Property

    ''' <summary>
    ''' 得到或设置密码
    ''' </summary>
    ''' <value>明文密码</value>
    ''' <returns>明文密码</returns>
    ''' <remarks></remarks>
    Public Property Password() As String
        Get
            Return _userInfo.Password
        End Get
        Set(ByVal value As String)
            _userInfo.Password = value
        End Set
    End Property

    ''' <summary>
    ''' 得到或设置帐号策略
    ''' </summary>
    ''' <value>帐号策略</value>
    ''' <returns>帐号策略</returns>
    ''' <remarks></remarks>
    Public Property AccountPolicy() As AccountPolicy
        Get
            ' Uses the same lazy pattern as PstnRateGroup, with policy "1" written into Modules as
            ' the fallback when the entry is missing. Users made by the three-argument Create are
            ' given policy 2 explicitly.
            If _accountPolicy Is Nothing Then
                If _userInfo.Modules("AccountPolicy") Is Nothing Then
                    _userInfo.Modules("AccountPolicy") = "1"
                End If
                _accountPolicy = Client.AccountPolicy.GetAccountPolicy(_userInfo.Modules("AccountPolicy"))
            End If
            Return _accountPolicy
        End Get
        Set(ByVal value As AccountPolicy)
            ' Nothing is ignored. Otherwise the cache and the Modules id change together.
            If Not value Is Nothing Then
                _accountPolicy = value
                _userInfo.Modules("AccountPolicy") = CStr(value.Id)
            End If

        End Set
    End Property


    ''' <summary>
    ''' 得到或设置所属组
    ''' </summary>
    ''' <value>所属组</value>
    ''' <returns>所属组</returns>
    ''' <remarks></remarks>
    Public Property UserGroup() As SipUserGroup
        Get
            ' Loaded once by UserGroupId through a new UserGroupSystem, after which reads return
            ' the cached object.
            If _userGroup Is Nothing Then
                Dim userGroupWorker As UserGroupSystem = New UserGroupSystem
                _userGroup = New SipUserGroup(userGroupWorker.GetUserGroup(_userInfo.UserGroupId))
            End If
            Return _userGroup
        End Get
        Set(ByVal value As SipUserGroup)
            ' Unlike the policy and rate group setters, Nothing is not skipped here, so reading
            ' its Id throws.
            _userGroup = value
            _userInfo.UserGroupId = _userGroup.Id
        End Set
    End Property

    Public Property BankAccountId() As Integer
        Get
            ' Reading this property writes the entry when it is missing. The stored string is
            ' converted implicitly to Integer, so the setter's CStr(57) gives back 57.
            If _userInfo.Modules("Bank") Is Nothing Then
                _userInfo.Modules("Bank") = ""
            End If

            Dim accountId As Integer = _userInfo.Modules("Bank")
            Return accountId
        End Get
        Set(ByVal value As Integer)
            _userInfo.Modules("Bank") = CStr(value)
        End Set
    End Property

    Public ReadOnly Property Balance() As Decimal
        Get
            ' The balance is fetched from the bank on every read and is not cached.
            Return _bank.GetBalance(BankAccountId)
        End Get
    End Property

    Public Property NickName() As String
        Get

        End Get
        Set(ByVal value As String)

        End Set
    End Property

    ''' <summary>
    ''' Exposes the underlying record, and Create uses its User to pass to AddUser.
    ''' </summary>
    Public ReadOnly Property UserInfo() As UserInfo
        Get
            Return _userInfo
        End Get
    End Property

    ''' <summary>
    ''' 刷新用户属性
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Update()
        ' Going through the getters loads any policy or rate group not yet read, filling in the
        ' "1" defaults, so both ids are always written before saving.
        _userInfo.Modules("AccountPolicy") = CStr(AccountPolicy.Id)
        _userInfo.Modules("PstnRateGroup") = CStr(PstnRateGroup.Id)

        RaiseEvent PreUpdate()
        SaveUserConfigScript()
        Dim userWorker As Users = New Users
        ' Saved through a new Users worker on each call.
        userWorker.Update(_userInfo.User)
    End Sub

    ''' <summary>
    ''' 创建用户
    ''' </summary>
    Public Shared Function Create(ByVal user As SipUser, ByVal sipuserGroup As SipUserGroup) As SipUser
        ' Only the UserName and Password of the given SipUser are used. Its group, policy, rate
        ' group and forwarding settings are not carried over.
        If _defaultSipGroup Is Nothing Then
            _defaultSipGroup = SipUserGroup.GetUserGroup("Users")
        End If
        Return Create(user.UserName, user.Password, sipuserGroup)
    End Function

    ''' <summary>
    ''' 创建公共组用户
    ''' </summary>
    Public Shared Function Create(ByVal user As SipUser) As SipUser
        ' If no "Users" group exists, Nothing flows down to the six-argument Create. There, after
        ' a bank account id has been created, reading sipUserGroup.Id throws.
        If _defaultSipGroup Is Nothing Then
            _defaultSipGroup = SipUserGroup.GetUserGroup("Users")
        End If
        Return Create(user, _defaultSipGroup)
    End Function

    ''' <summary>
    ''' 在公共组创建用户
    ''' </summary>
    Public Shared Function Create(ByVal username As String, ByVal password As String) As SipUser
        If _defaultSipGroup Is Nothing Then
            _defaultSipGroup = SipUserGroup.GetUserGroup("Users")
        End If
        Return Create(username, password, _defaultSipGroup)
    End Function

    ''' <summary>
    ''' Created once per instance in the constructor.
    ''' </summary>
    Public ReadOnly Property Authorization() As Authorization
        Get
            Return _authorization
        End Get
    End Property

    ''' <summary>
    ''' 创建用户
    ''' </summary>
    ''' <param name="username">帐号</param>
    ''' <param name="password">原始密码</param>
    ''' <param name="sipuserGroup">用户组</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Create(ByVal username As String, ByVal password As String, ByVal sipuserGroup As SipUserGroup) As SipUser
        ' Fixed defaults for new users are rate group 1 and account policy 2.
        Dim pstnRateGroup As PstnRateGroup = Client.PstnRateGroup.GetPstnRateGroup(1)
        Dim accountPolicy As AccountPolicy = Client.AccountPolicy.GetAccountPolicy(2)
        Return Create(username, password, sipuserGroup, accountPolicy, pstnRateGroup)
    End Function

    ''' <summary>
    ''' 创建用户
    ''' </summary>
    ''' <param name="username">帐号</param>
    ''' <param name="password">原始密码</param>
    ''' <param name="sipuserGroup">用户组</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Create(ByVal username As String, ByVal password As String, ByVal sipuserGroup As SipUserGroup, ByVal accountPolicy As AccountPolicy, ByVal pstnRateGroup As PstnRateGroup) As SipUser
        ' A bank account id is created before the user is stored, so it is taken even if a later
        ' step throws.
        Dim bank As Bank = New Bank
        Dim bankAccountid As Integer = bank.CreateAccountId()
        Return Create(username, password, sipuserGroup, accountPolicy, pstnRateGroup, bankAccountid)
    End Function

    ''' <summary>
    ''' 创建用户
    ''' </summary>
    ''' <param name="username">帐号</param>
    ''' <param name="password">原始密码</param>
    ''' <param name="sipuserGroup">用户组</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Create(ByVal username As String, ByVal password As String, ByVal sipUserGroup As SipUserGroup, ByVal accountPolicy As AccountPolicy, ByVal pstnRateGroup As PstnRateGroup, ByVal bankAccountId As Integer) As SipUser
        Dim processControl As IWorkerProcessControl = WorkerProcessFactory.GetInstance()
        Dim generalData As GenericData = processControl.GetGenericData()
        ' Username alice with domain D gives the address of record alice@D.
        Dim addressOfRecord As String = username + "@" + generalData.domain
        ' The id is derived from the username's String.GetHashCode value, moved on past ids that
        ' another user already has.
        Dim userId As Identify = Dordaza.Sip.Common.Identify.NewIdentify(username.GetHashCode())
        ' Each probe is a store lookup. For example, if hash h and h+1 are both taken, the loop
        ' ends on h+2.
        While _worker.GetUser(userId) IsNot Nothing
            userId = Dordaza.Sip.Common.Identify.NewIdentify(userId.Id + 1)
        End While
        ' New users start Active in the given group.
        Dim userData As User = New User(username, password, addressOfRecord, "", userId, sipUserGroup.Id, SipUserStatus.Active)
        Dim newUser As SipUser = New SipUser(New UserInfo(userData))
        ' The bank, policy and rate group ids are written into Modules here, before AddUser
        ' stores the record.
        newUser.BankAccountId = bankAccountId
        newUser.AccountPolicy = accountPolicy
        newUser.PstnRateGroup = pstnRateGroup
        newUser.UserGroup = sipUserGroup
        Dim userWorker As Users = New Users
        ' The record AddUser returns is wrapped anew, so the caller gets the stored state. The
        ' policy, rate group and group objects cached on the earlier wrapper are dropped and
        ' reload lazily from Modules.
        newUser = New SipUser(New UserInfo(userWorker.AddUser(newUser.UserInfo.User)))
        Return newUser
    End Function

    ''' <summary>
    ''' The user's Id is passed with CallingType.SipUser. The GetCdr overloads that take no
    ''' direction pass Caller.
    ''' </summary>
    Private Function GetCdrCore(ByVal startDateTime As DateTime, ByVal endDateTime As DateTime, ByVal callingWay As CallingWay) As IList(Of UserCallDetailData)
        Dim userCdrs As UserCallDetails = New UserCallDetails
        Return userCdrs.GetUserCdr(Id, CallingType.SipUser, startDateTime, endDateTime, callingWay)
    End Function

    ''' <summary>
    ''' A Nothing report passes through unchanged. Otherwise it is stamped with the user name and
    ''' the requested range.
    ''' </summary>
    Private Function GetCdrReportCore(ByVal startTime As DateTime, ByVal stopTime As DateTime) As CdrUserReportData
        Dim userCdrs As UserCallDetails = New UserCallDetails
        Dim data As CdrUserReportData = userCdrs.GetUserCdrReport(Id, CallingType.SipUser, startTime, stopTime)
        If Not (data Is Nothing) Then
            data.UserName = Me.UserName
            data.StartDateTime = startTime
            data.EndDateTime = stopTime
        End If
        Return data
    End Function

    ''' <summary>
    ''' 获取用户报告
    ''' </summary>
    ''' <param name="year">年份</param>
    ''' <param name="month">月份</param>
    ''' <param name="day"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCdrReport(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer) As CdrUserReportData
        ' Covers one day from midnight to the next midnight, so day 28 of month 2 in a non-leap
        ' year ends at 1 March 00:00. An impossible date such as month 4, day 31 makes the
        ' DateTime constructor throw.
        Dim startTime As DateTime = New DateTime(year, month, day, 0, 0, 0)
        Dim stopTime As DateTime = startTime.AddDays(1)
        Return GetCdrReportCore(startTime, stopTime)
    End Function

    ''' <summary>
    ''' 获取用户报告
    ''' </summary>
    ''' <param name="year"></param>
    ''' <param name="month"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCdrReport(ByVal year As Integer, ByVal month As Integer) As CdrUserReportData
        ' AddMonths sets the end, so month 12 runs from 1 December to 1 January of the next year.
        Dim startTime As DateTime = New DateTime(year, month, 1, 0, 0, 0)
        Dim stopTime As DateTime = startTime.AddMonths(1)
        Return GetCdrReportCore(startTime, stopTime)
    End Function

    ''' <summary>
    ''' 获取用户指定日期通话记录
    ''' </summary>
    ''' <param name="year"></param>
    ''' <param name="month"></param>
    ''' <param name="day"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer) As IList(Of UserCallDetailData)
        ' Same day range as GetCdrReport, with direction fixed to Caller.
        Dim StartDateTime As DateTime = New DateTime(year, month, day, 0, 0, 0)
        Dim EndDateTime As DateTime = StartDateTime.AddDays(1)

        Return GetCdrCore(StartDateTime, EndDateTime, CallingWay.Caller)
    End Function

    ''' <summary>
    ''' 获取用户指定日期及呼叫方向的通话记录
    ''' </summary>
    ''' <param name="year"></param>
    ''' <param name="month"></param>
    ''' <param name="day"></param>
    ''' <param name="callingWay"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer, ByVal callingWay As CallingWay) As IList(Of UserCallDetailData)
        Dim StartDateTime As DateTime = New DateTime(year, month, day, 0, 0, 0)
        Dim EndDateTime As DateTime = StartDateTime.AddDays(1)

        Return GetCdrCore(StartDateTime, EndDateTime, callingWay)
    End Function


    ''' <summary>
    ''' 得到指定月份的通话记录
    ''' </summary>
    ''' <param name="year"></param>
    ''' <param name="month"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer) As IList(Of UserCallDetailData)
        ' Month range built as in GetCdrReport(year, month), with direction fixed to Caller.
        Dim StartDateTime As DateTime = New DateTime(year, month, 1, 0, 0, 0)
        Dim EndDateTime As DateTime = StartDateTime.AddMonths(1)

        Return GetCdrCore(StartDateTime, EndDateTime, CallingWay.Caller)
    End Function


    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer, ByVal callingway As CallingWay) As IList(Of UserCallDetailData)
        ' Month range with a caller-chosen direction.
        Dim StartDateTime As DateTime = New DateTime(year, month, 1, 0, 0, 0)
        Dim EndDateTime As DateTime = StartDateTime.AddMonths(1)

        Return GetCdrCore(StartDateTime, EndDateTime, callingway)
    End Function

    ''' <summary>
    ''' 激活用户
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Active()
        ' Only Paused becomes Active, and other statuses stay as they are. Update runs in every
        ' case, so any other pending changes are saved too.
        If _userInfo.Status = SipUserStatus.Paused Then
            _userInfo.Status = SipUserStatus.Active
        End If
        Update()
    End Sub

    ''' <summary>
    ''' 关闭用户
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Paused()
        ' Only Active becomes Paused, and Update still runs whatever the status was.
        If _userInfo.Status = SipUserStatus.Active Then
            _userInfo.Status = SipUserStatus.Paused
        End If
        Update()
    End Sub

    Public Sub Charge(ByVal amount As Decimal)
        ' Credits the amount to the account id stored in Modules.
        _bank.Credit(BankAccountId, amount)
    End Sub

    Public Sub Charge(ByVal cardNumber As String, ByVal password As String)
    End Sub

    Public Shared Function GetUser(ByVal userName As String) As SipUser
        ' Returns Nothing when no record matches. Each call builds a new SipUser, so two lookups
        ' give separate objects with separate caches.
        Dim userData As User = _worker.GetUser(userName)
        If userData Is Nothing Then Return Nothing

        Return New SipUser(userData)
    End Function

    Public Shared Function GetUser(ByVal userId As Identify) As SipUser
        Dim userData As User = _worker.GetUser(userId)
        If userData Is Nothing Then Return Nothing

        Return New SipUser(userData)
    End Function

    Public Shared Function GetUser(ByVal userName As String, ByVal userGroupId As Identify) As SipUser
        Dim userData As User = _worker.GetUser(userName, userGroupId)
        If userData Is Nothing Then Return Nothing

        Return New SipUser(userData)
    End Function

    Public Shared Function GetUser(ByVal userId As Identify, ByVal userGroupId As Identify) As SipUser
        Dim userData As User = _worker.GetUser(userId, userGroupId)
        If userData Is Nothing Then Return Nothing

        Return New SipUser(userData)
    End Function

    ''' <summary>
    ''' A Nothing group throws when its Id is read.
    ''' </summary>
    Public Shared Function GetUser(ByVal userName As String, ByVal userGroup As SipUserGroup) As SipUser
        Return GetUser(userName, userGroup.Id)
    End Function

    Public Shared Function GetUser(ByVal userId As Identify, ByVal userGroup As SipUserGroup) As SipUser
        Return GetUser(userId, userGroup.Id)
    End Function

    ''' <summary>
    ''' One SipUser is built per record. Each constructor writes a default "CallingForward" entry in
    ''' memory for records that lack one.
    ''' </summary>
    Public Shared Function GetUsers() As IList(Of SipUser)
        Dim userList As IList(Of User) = _worker.Users
        Dim sipusers As IList(Of SipUser) = New List(Of SipUser)
        For Each userData As User In userList
            sipusers.Add(New SipUser(userData))
        Next
        Return sipusers
    End Function

    Public Shared Function GetUsers(ByVal userGroupId As Identify) As IList(Of SipUser)
        Dim userList As IList(Of User) = _worker.GetUserList(userGroupId)
        Dim sipusers As IList(Of SipUser) = New List(Of SipUser)
        For Each userData As User In userList
            sipusers.Add(New SipUser(userData))
        Next
        Return sipusers
    End Function

    Public Shared Function GetUsers(ByVal userGroup As SipUserGroup) As IList(Of SipUser)
        Return GetUsers(userGroup.Id)
    End Function

    Public Shared Sub Active(ByVal userName As String)
        ' GetUser returns Nothing for an unknown name, and the next line then throws a
        ' NullReferenceException.
        Dim user As SipUser = GetUser(userName)
        user.Active()
    End Sub

    Public Shared Sub Paused(ByVal userName As String)
        Dim user As SipUser = GetUser(userName)
        user.Paused()
    End Sub

    ''' <summary>
    ''' Same as calling Update on the instance.
    ''' </summary>
    Public Shared Sub Update(ByVal sipUser As SipUser)
        sipUser.Update()
    End Sub

    ''' <summary>
    ''' The same collection the record holds. On Update, a direct edit of "CallingForward" is always
    ''' replaced, and edits of "AccountPolicy" or "PstnRateGroup" are replaced if that object was
    ''' already loaded.
    ''' </summary>
    Public ReadOnly Property Modules() As ModulesCollection
        Get
            Return _userInfo.Modules
        End Get
    End Property

    Public Shared Sub Delete(ByVal userId As Identify)
        ' Deletes by id through the shared worker. Any existing SipUser objects for that user are
        ' left as they are.
        _worker.DelUser(userId)
    End Sub

End Class
