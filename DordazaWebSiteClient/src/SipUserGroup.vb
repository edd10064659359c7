' Wraps one stored user group and offers operations on the users in it by passing this group to
' SipUser's shared methods. Groups themselves are looked up, created and removed through one
' UserGroupSystem shared by all instances. The report and detail methods turn a year, month or day
' into a range. Reports are stamped with that range, and detail lists are narrowed by call
' direction in memory after the whole range is fetched.
Imports Dordaza.Sip.Common

Public Class SipUserGroup
    ''' <summary>
    ''' Id reads from this record, so a wrapper built around Nothing throws on its first Id read.
    ''' </summary>
    Dim _userGroupData As SipUserGroupData
    Dim Shared _userGroupSystem As UserGroupSystem = New UserGroupSystem
    Dim Shared _cdr As UserCallDetails = New UserCallDetails

    Public ReadOnly Property Id() As Identify
        Get
            Return _userGroupData.Id
        End Get
    End Property

    Sub New(ByVal userGroupData As SipUserGroupData)
        _userGroupData = userGroupData
    End Sub


    ''' <summary>
    ''' The user is created by SipUser.Create with this group, which assigns rate group 1, policy 2
    ''' and a new bank account.
    ''' </summary>
    Public Function Add(ByVal username As String, ByVal password As String) As SipUser
        Return SipUser.Create(username, password, Me)
    End Function

    Public Function Add(ByVal user As SipUser) As SipUser
        ' Only the name and password of the given user are used.
        Return SipUser.Create(user, Me)
    End Function


    Public Sub Active(ByVal userName As String)
        ' The lookup is limited to this group. A user that is missing or belongs to another group
        ' raises a plain Exception instead of being changed.
        Dim user As SipUser = SipUser.GetUser(userName, Me)
        If (user Is Nothing) Then Throw New Exception("没找到用户")
        user.Active()
    End Sub

    Public Sub Paused(ByVal userName As String)
        Dim user As SipUser = SipUser.GetUser(userName, Me)
        If (user Is Nothing) Then Throw New Exception("没找到用户")
        user.Paused()
    End Sub


    Public Function GetUsers() As IList(Of SipUser)
        Return SipUser.GetUsers(Me)
    End Function

    ''' <summary>
    ''' An unknown name gives Nothing.
    ''' </summary>
    Public Shared Function GetUserGroup(ByVal groupName As String) As SipUserGroup
        ' A name lookup returns Nothing when nothing matches, while the id lookup below wraps
        ' whatever comes back, even Nothing.
        Dim userGroupData As SipUserGroupData = _userGroupSystem.GetUserGroup(groupName)
        If userGroupData Is Nothing Then Return Nothing
        Return New SipUserGroup(userGroupData)
    End Function

    Public Shared Function GetUserGroupByPublic() As SipUserGroup
        ' "Users" is the same group name SipUser.Create falls back to.
        Return GetUserGroup("Users")
    End Function

    Public Shared Function GetUserGroup(ByVal groupId As Identify) As SipUserGroup
        Dim userGroupData As SipUserGroupData = _userGroupSystem.GetUserGroup(groupId)
        Return New SipUserGroup(userGroupData)
    End Function

    Public Shared Function Create(ByVal groupName As String, ByVal description As String) As SipUserGroup
        ' Wraps the record the store returns for the new group.
        Dim userGroupData As SipUserGroupData = _userGroupSystem.Create(groupName, description)
        Return New SipUserGroup(userGroupData)
    End Function

    Public Shared Sub Remove(ByVal sipUserGroup As SipUserGroup)
        _userGroupSystem.Remove(sipUserGroup.Id)
    End Sub

    Public Function GetUser(ByVal userName As String) As SipUser
        Return SipUser.GetUser(userName, Me)
    End Function

    Public Function GetUser(ByVal userId As Identify) As SipUser
        Return SipUser.GetUser(userId, Me)
    End Function

    Public Function GetOnlineUsers() As IList(Of RegistrationData)
        ' Returns the registrations the location store holds for this group's id, fetched through
        ' a new LocationSystem on each call.
        Dim locations As LocationSystem = New LocationSystem
        Return locations.GetOnlineUsers(Me.Id)
    End Function

    Private Function GetCdrReportCore(ByVal startTime As DateTime, ByVal stopTime As DateTime) As CdrGroupReportData
        Dim userCdrs As UserCallDetails = New UserCallDetails
        Dim report As CdrGroupReportData = userCdrs.GetUserGroupCdrReport(Id, startTime, stopTime)

        ' A Nothing report passes through. Otherwise it is stamped with the requested range.
        If Not report Is Nothing Then
            report.StartDate = startTime
            report.EndDate = stopTime
        End If
        Return report
    End Function

    ''' <summary>
    ''' For example, a call from group 3 to group 5 read through group 5 is dropped by Caller and
    ''' kept by both Called and NoAppoint.
    ''' </summary>
    Private Function GetCdrCore(ByVal startDateTime As DateTime, ByVal endDateTime As DateTime, ByVal callingway As CallingWay) As IList(Of UserCallDetailData)
        Dim userCdrs As UserCallDetails = New UserCallDetails
        ' The store takes no direction, so Caller or Called keeps the records whose caller or
        ' called side is in this group.
        Return userCdrs.GetUserGroupCdr(Id, startDateTime, endDateTime).Where(Function(r) callingway = CallingWay.NoAppoint OrElse If(callingway = CallingWay.Caller, r.CallerUserGroupId, r.CalledUserGroupId) = Id.Id).ToList()
    End Function

    ''' <summary>
    ''' 获取用户报告
    ''' </summary>
    ''' <param name="year">年份</param>
    ''' <param name="month">月份</param>
    ''' <param name="day"></param>
    ''' <returns>用户的通话报告</returns>
    ''' <remarks></remarks>
    Public Function GetCdrReport(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer) As CdrGroupReportData
        ' One day from midnight to the next midnight, with an impossible date throwing in the
        ' DateTime constructor.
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
    Public Function GetCdrReport(ByVal year As Integer, ByVal month As Integer) As CdrGroupReportData
        ' AddMonths sets the end, so month 12 runs to 1 January of the next year.
        Dim startTime As DateTime = New DateTime(year, month, 1, 0, 0, 0)
        Dim stopTime As DateTime = startTime.AddMonths(1)

        Return GetCdrReportCore(startTime, stopTime)
    End Function


    ''' <summary>
    ''' 获取用户通话记录
    ''' </summary>
    ''' <param name="year">年份</param>
    ''' <param name="month">月份</param>
    ''' <param name="day">天</param>
    ''' <returns>指定的通话记录</returns>
    ''' <remarks></remarks>
    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer) As IList(Of UserCallDetailData)
        Dim startTime As DateTime = New DateTime(year, month, day, 0, 0, 0)
        Dim stopTime As DateTime = startTime.AddDays(1)

        ' With no direction given, NoAppoint keeps every fetched record, whereas SipUser's GetCdr
        ' defaults to Caller.
        Return GetCdrCore(startTime, stopTime, CallingWay.NoAppoint)
    End Function

    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer, ByVal callingway As CallingWay) As IList(Of UserCallDetailData)
        Dim startTime As DateTime = New DateTime(year, month, day, 0, 0, 0)
        Dim stopTime As DateTime = startTime.AddDays(1)

        Return GetCdrCore(startTime, stopTime, callingway)
    End Function


    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer) As IList(Of UserCallDetailData)
        Dim StartDateTime As DateTime = New DateTime(year, month, 1, 0, 0, 0)
        Dim EndDateTime As DateTime = StartDateTime.AddMonths(1)

        Return GetCdrCore(StartDateTime, EndDateTime, CallingWay.NoAppoint)
    End Function

    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer, ByVal callingway As CallingWay) As IList(Of UserCallDetailData)
        Dim startTime As DateTime = New DateTime(year, month, 1, 0, 0, 0)
        Dim stopTime As DateTime = startTime.AddMonths(1)

        Return GetCdrCore(startTime, stopTime, callingway)
    End Function

    Public Sub Update(ByVal user As SipUser)
        ' Saves through the user's own Update, which does not check that the user belongs to this
        ' group.
        SipUser.Update(user)
    End Sub

    Public Sub Delete(ByVal userId As Identify)
        ' Deletes by id alone, without checking that the user belongs to this group.
        SipUser.Delete(userId)
    End Sub

End Class
