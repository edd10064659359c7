' Stand-in for the SIP server (not in this code base): routes, incoming domains, registrations,
' dialogs and call records, working on the data of Store.
Imports System.Data
Imports Dordaza.Sip.Common

Public Class RoutingControl
    Implements IRoutingControl
    Private _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Public Function GetRoutingList() As IList(Of RoutingData) Implements IRoutingControl.GetRoutingList
        SyncLock _store.Lock
            Return _store.Routes.ToList()
        End SyncLock
    End Function

    Public Sub Add(ByVal routing As RoutingData) Implements IRoutingControl.Add
        SyncLock _store.Lock
            routing.ID = Identify.NewIdentify(If(_store.Routes.Count = 0, 1, _store.Routes.Max(Function(r) r.ID.Id) + 1))
            _store.Routes.Add(routing)
            _store.Save()
        End SyncLock
    End Sub

    Public Sub Update(ByVal data As RoutingData) Implements IRoutingControl.Update
        SyncLock _store.Lock
            _store.Routes(_store.Routes.FindIndex(Function(r) r.ID.Equals(data.ID))) = data
            _store.Save()
        End SyncLock
    End Sub

    Public Sub Delete(ByVal routing As RoutingData) Implements IRoutingControl.Delete
        SyncLock _store.Lock
            _store.Routes.RemoveAll(Function(r) r.ID.Equals(routing.ID))
            _store.Save()
        End SyncLock
    End Sub
End Class

Public Class IncomingServerControl
    Implements IincomingServerControl
    Private _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Public Function GetRoutingList() As IList(Of IncomingServerData) Implements IincomingServerControl.GetRoutingList
        SyncLock _store.Lock
            Return _store.IncomingDomains.ToList()
        End SyncLock
    End Function

    Public Function GetIncomingItem(ByVal username As String) As IncomingServerData Implements IincomingServerControl.GetIncomingItem
        SyncLock _store.Lock
            Return _store.IncomingDomains.FirstOrDefault(Function(d) d.UserName = username)
        End SyncLock
    End Function

    Public Sub Add(ByVal routing As IncomingServerData) Implements IincomingServerControl.Add
        SyncLock _store.Lock
            routing.ID = Identify.NewIdentify(If(_store.IncomingDomains.Count = 0, 1, _store.IncomingDomains.Max(Function(d) d.ID.Id) + 1))
            _store.IncomingDomains.Add(routing)
            _store.Save()
        End SyncLock
    End Sub

    Public Sub Update(ByVal data As IncomingServerData) Implements IincomingServerControl.Update
        SyncLock _store.Lock
            _store.IncomingDomains(_store.IncomingDomains.FindIndex(Function(d) d.ID.Equals(data.ID))) = data
            _store.Save()
        End SyncLock
    End Sub

    Public Sub Delete(ByVal routing As IncomingServerData) Implements IincomingServerControl.Delete
        SyncLock _store.Lock
            _store.IncomingDomains.RemoveAll(Function(d) d.ID.Equals(routing.ID))
            _store.Save()
        End SyncLock
    End Sub
End Class

Public Class LocationControl
    Implements ILocationControl
    Private _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Public ReadOnly Property Registrations() As IList(Of RegistrationData) Implements ILocationControl.Registrations
        Get
            SyncLock _store.Lock
                Return _store.Registrations.ToList()
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' The registrations whose user name belongs to a user of the group.
    ''' </summary>
    Public Function GetOnlineUsers(ByVal userGroupId As Identify) As IList(Of RegistrationData) Implements ILocationControl.GetOnlineUsers
        SyncLock _store.Lock
            Dim names As List(Of String) = _store.Users.Where(Function(u) u.UserGroupId.Equals(userGroupId)).Select(Function(u) u.UserName).ToList()
            Return _store.Registrations.Where(Function(r) names.Contains(r.UserName)).ToList()
        End SyncLock
    End Function
End Class

Public Class DialogControl
    Implements IDialogSessionControl
    Private _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Public ReadOnly Property DialogsSession() As IList(Of DialogSessionBaseData) Implements IDialogSessionControl.DialogsSession
        Get
            SyncLock _store.Lock
                Return _store.Dialogs.ToList()
            End SyncLock
        End Get
    End Property

    Public Function GetDialogSessionData(ByVal LocalKey As Integer) As DialogSessionBaseData Implements IDialogSessionControl.GetDialogSessionData
        SyncLock _store.Lock
            Return _store.Dialogs.FirstOrDefault(Function(d) d.LocalKey = LocalKey)
        End SyncLock
    End Function

    ''' <summary>
    ''' Hanging up ends the call, so the dialog leaves the list.
    ''' </summary>
    Public Sub HangUpDialogSession(ByVal LocalKey As Integer) Implements IDialogSessionControl.HangUpDialogSession
        RemoveDialogSession(LocalKey)
    End Sub

    Public Sub RemoveDialogSession(ByVal LocalKey As Integer) Implements IDialogSessionControl.RemoveDialogSession
        SyncLock _store.Lock
            _store.Dialogs.RemoveAll(Function(d) d.LocalKey = LocalKey)
            _store.Save()
        End SyncLock
    End Sub
End Class

''' <summary>
''' Call records. A record is the caller's when CallerPrivateId and CallerCallingType name the
''' user (or incoming line), and the called side's when CalledId is its name.
''' </summary>
Public Class UserCdrControl
    Implements IUserCdrControl, ICdrControl
    Private _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Private Function EntityName(ByVal userId As Identify, ByVal callingtype As CallingType) As String
        If callingtype = CallingType.InboundDomain Then
            Return _store.IncomingDomains.Where(Function(d) d.ID.Equals(userId)).Select(Function(d) d.UserName).FirstOrDefault()
        End If
        Return _store.Users.Where(Function(u) u.UserId.Equals(userId)).Select(Function(u) u.UserName).FirstOrDefault()
    End Function

    Private Function UserRecords(ByVal userId As Identify, ByVal callingtype As CallingType, ByVal startTime As Date, ByVal stopTime As Date, ByVal callway As CallingWay) As List(Of UserCallDetailData)
        SyncLock _store.Lock
            Dim name As String = EntityName(userId, callingtype)
            Return _store.CallRecords.Where(Function(r) r.AcctStartTime >= startTime AndAlso r.AcctStartTime < stopTime AndAlso
                ((callway <> CallingWay.Called AndAlso r.CallerPrivateId = userId.Id AndAlso r.CallerCallingType = callingtype) OrElse
                 (callway <> CallingWay.Caller AndAlso name IsNot Nothing AndAlso r.CalledId = name))).OrderBy(Function(r) r.AcctStartTime).ToList()
        End SyncLock
    End Function

    Private Function GroupRecords(ByVal userGroupId As Identify, ByVal startTime As Date, ByVal stopTime As Date) As List(Of UserCallDetailData)
        SyncLock _store.Lock
            Return _store.CallRecords.Where(Function(r) r.AcctStartTime >= startTime AndAlso r.AcctStartTime < stopTime AndAlso
                (r.CallerUserGroupId = userGroupId.Id OrElse r.CalledUserGroupId = userGroupId.Id)).OrderBy(Function(r) r.AcctStartTime).ToList()
        End SyncLock
    End Function

    Public Function GetUserCdr(ByVal userId As Identify, ByVal callingtype As CallingType, ByVal startTime As Date, ByVal stopTime As Date, ByVal startRowIndex As Integer, ByVal maximumRows As Integer, ByVal callway As CallingWay) As IList(Of UserCallDetailData) Implements IUserCdrControl.GetUserCdr
        Return UserRecords(userId, callingtype, startTime, stopTime, callway).Skip(startRowIndex).Take(maximumRows).ToList()
    End Function

    Public Function GetUserCdrCount(ByVal userId As Identify, ByVal callingtype As CallingType, ByVal startTime As Date, ByVal stopTime As Date, ByVal callway As CallingWay) As Integer Implements IUserCdrControl.GetUserCdrCount
        Return UserRecords(userId, callingtype, startTime, stopTime, callway).Count
    End Function

    Public Function GetUserGroupCdr(ByVal userGroupId As Identify, ByVal startTime As Date, ByVal stopTime As Date, ByVal startRowIndex As Integer, ByVal maximumRows As Integer) As IList(Of UserCallDetailData) Implements IUserCdrControl.GetUserGroupCdr
        Return GroupRecords(userGroupId, startTime, stopTime).Skip(startRowIndex).Take(maximumRows).ToList()
    End Function

    Public Function GetUserGroupCdrCount(ByVal userGroupId As Identify, ByVal startTime As Date, ByVal stopTime As Date) As Integer Implements IUserCdrControl.GetUserGroupCdrCount
        Return GroupRecords(userGroupId, startTime, stopTime).Count
    End Function

    ''' <summary>
    ''' One report item for each service type of the records: count, minutes begun and amount.
    ''' </summary>
    Private Shared Function ReportItems(ByVal records As IEnumerable(Of UserCallDetailData)) As IList(Of CdrReportItemData)
        Return records.GroupBy(Function(r) CType(r.ServiceType, CallingServiceType).ToString()).Select(Function(g)
                                                                                                              Dim item As New CdrReportItemData()
                                                                                                              item.Category = g.Key
                                                                                                              item.Count = g.Count()
                                                                                                              item.MinuteCount = CInt(g.Sum(Function(r) Math.Ceiling(r.SessionTimes / 60)))
                                                                                                              item.SumAmount = g.Sum(Function(r) r.Amount)
                                                                                                              Return item
                                                                                                          End Function).ToList()
    End Function

    Public Function GetUserCdrReport(ByVal userId As Identify, ByVal callingtype As CallingType, ByVal startTime As Date, ByVal stopTime As Date) As CdrUserReportData Implements IUserCdrControl.GetUserCdrReport
        Dim report As New CdrUserReportData()
        report.CallerReportItemList = ReportItems(UserRecords(userId, callingtype, startTime, stopTime, CallingWay.Caller))
        report.CalledReportItemList = ReportItems(UserRecords(userId, callingtype, startTime, stopTime, CallingWay.Called))
        Return report
    End Function

    Public Function GetUserGroupCdrReport(ByVal userGroupId As Identify, ByVal startTime As Date, ByVal stopTime As Date) As CdrGroupReportData Implements IUserCdrControl.GetUserGroupCdrReport
        Dim records As List(Of UserCallDetailData) = GroupRecords(userGroupId, startTime, stopTime)
        Dim report As New CdrGroupReportData()
        SyncLock _store.Lock
            report.UserGroupName = _store.UserGroups.Where(Function(g) g.Id.Equals(userGroupId)).Select(Function(g) g.Name).FirstOrDefault()
        End SyncLock
        report.StartDate = startTime
        report.EndDate = stopTime
        report.CreateReportDate = Now
        report.CdrAgentReportItemList = ReportItems(records)
        report.Count = records.Count
        report.SumSessionTimes = CInt(records.Sum(Function(r) r.SessionTimes))
        report.Sum = records.Sum(Function(r) r.Amount)
        Return report
    End Function

    Public Sub DeleteCDR(ByVal beforeDateTime As Date) Implements IUserCdrControl.DeleteCDR
        SyncLock _store.Lock
            _store.CallRecords.RemoveAll(Function(r) r.AcctStartTime < beforeDateTime)
            _store.Save()
        End SyncLock
    End Sub

    ''' <summary>
    ''' The 100 newest call records, newest first, as table "Cdr".
    ''' </summary>
    Public ReadOnly Property LastCDRs() As DataSet Implements ICdrControl.LastCDRs
        Get
            Dim table As New DataTable("Cdr")
            For Each column As String In {"CallerId", "CalledId", "AcctStartTime", "AcctStopTime", "SessionTimes", "Amount"}
                table.Columns.Add(column)
            Next
            SyncLock _store.Lock
                For Each r As UserCallDetailData In _store.CallRecords.OrderByDescending(Function(c) c.AcctStartTime).Take(100)
                    table.Rows.Add(r.CallerId, r.CalledId, r.AcctStartTime, r.AcctStopTime, r.SessionTimes, r.Amount)
                Next
            End SyncLock
            Dim data As New DataSet()
            data.Tables.Add(table)
            Return data
        End Get
    End Property
End Class
