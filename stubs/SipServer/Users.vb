' Stand-in for the SIP server (not in this code base): users, user groups, the bank, account
' policies and PSTN rates, working on the data of Store.
Imports Dordaza.Sip.Common

Public Class UserControl
    Implements IUserControl
    Private _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Public ReadOnly Property Users() As IList(Of User) Implements IUserControl.Users
        Get
            SyncLock _store.Lock
                Return _store.Users.ToList()
            End SyncLock
        End Get
    End Property

    Public Function AddUser(ByVal user As User) As User Implements IUserControl.AddUser
        SyncLock _store.Lock
            If _store.Users.Any(Function(u) u.UserName = user.UserName OrElse u.UserId.Equals(user.UserId)) Then
                Throw New InvalidOperationException("User " & user.UserName & " exists.")
            End If
            _store.Users.Add(user)
            _store.Save()
        End SyncLock
        Return user
    End Function

    Public Sub DelUser(ByVal userId As Identify) Implements IUserControl.DelUser
        SyncLock _store.Lock
            _store.Users.RemoveAll(Function(u) u.UserId.Equals(userId))
            _store.Save()
        End SyncLock
    End Sub

    Public Sub UpdateUser(ByVal user As User) Implements IUserControl.UpdateUser
        SyncLock _store.Lock
            Dim index As Integer = _store.Users.FindIndex(Function(u) u.UserId.Equals(user.UserId))
            If index < 0 Then Throw New InvalidOperationException("No user " & user.UserName & ".")
            _store.Users(index) = user
            _store.Save()
        End SyncLock
    End Sub

    Private Function Find(ByVal match As Func(Of User, Boolean)) As User
        SyncLock _store.Lock
            Return _store.Users.FirstOrDefault(match)
        End SyncLock
    End Function

    Public Function GetUser(ByVal userId As Identify) As User Implements IUserControl.GetUser
        Return Find(Function(u) u.UserId.Equals(userId))
    End Function

    Public Function GetUser(ByVal username As String) As User Implements IUserControl.GetUser
        Return Find(Function(u) u.UserName = username)
    End Function

    Public Function GetUser(ByVal userName As String, ByVal userGroupId As Identify) As User Implements IUserControl.GetUser
        Return Find(Function(u) u.UserName = userName AndAlso u.UserGroupId.Equals(userGroupId))
    End Function

    Public Function GetUser(ByVal userId As Identify, ByVal userGroupId As Identify) As User Implements IUserControl.GetUser
        Return Find(Function(u) u.UserId.Equals(userId) AndAlso u.UserGroupId.Equals(userGroupId))
    End Function

    Public Function GetUserList(ByVal userGroupId As Identify) As IList(Of User) Implements IUserControl.GetUserList
        SyncLock _store.Lock
            Return _store.Users.Where(Function(u) u.UserGroupId.Equals(userGroupId)).ToList()
        End SyncLock
    End Function
End Class

Public Class UserGroupControl
    Implements IUserGroup
    Private _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Public Function Create(ByVal userGroupName As String, ByVal description As String) As SipUserGroupData Implements IUserGroup.Create
        SyncLock _store.Lock
            Dim group As New SipUserGroupData(Identify.NewIdentify(_store.UserGroups.Max(Function(g) g.Id.Id) + 1), userGroupName, description, Now)
            _store.UserGroups.Add(group)
            _store.Save()
            Return group
        End SyncLock
    End Function

    Public Function GetUserGroup(ByVal groupId As Identify) As SipUserGroupData Implements IUserGroup.GetUserGroup
        SyncLock _store.Lock
            Return _store.UserGroups.FirstOrDefault(Function(g) g.Id.Equals(groupId))
        End SyncLock
    End Function

    Public Function GetUserGroup(ByVal groupName As String) As SipUserGroupData Implements IUserGroup.GetUserGroup
        SyncLock _store.Lock
            Return _store.UserGroups.FirstOrDefault(Function(g) g.Name = groupName)
        End SyncLock
    End Function

    Public Function GetUserGroups() As IList(Of SipUserGroupData) Implements IUserGroup.GetUserGroups
        SyncLock _store.Lock
            Return _store.UserGroups.ToList()
        End SyncLock
    End Function

    Public Sub Remove(ByVal userGroupId As Identify) Implements IUserGroup.Remove
        SyncLock _store.Lock
            _store.UserGroups.RemoveAll(Function(g) g.Id.Equals(userGroupId))
            _store.Save()
        End SyncLock
    End Sub

    Public Sub Update(ByVal sipUserGroupData As SipUserGroupData) Implements IUserGroup.Update
        SyncLock _store.Lock
            _store.UserGroups(_store.UserGroups.FindIndex(Function(g) g.Id.Equals(sipUserGroupData.Id))) = sipUserGroupData
            _store.Save()
        End SyncLock
    End Sub
End Class

Public Class BankControl
    Implements IBankControl
    Private _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Private Function Account(ByVal accountId As Integer) As BankAccount
        Dim found As BankAccount = _store.Accounts.FirstOrDefault(Function(a) a.Id = accountId)
        If found Is Nothing Then Throw New InvalidOperationException("No bank account " & accountId & ".")
        Return found
    End Function

    Public Function CreateAccountId(ByVal name As String) As Integer Implements IBankControl.CreateAccountId
        SyncLock _store.Lock
            Dim item As New BankAccount()
            item.Id = If(_store.Accounts.Count = 0, 1, _store.Accounts.Max(Function(a) a.Id) + 1)
            item.Name = name
            _store.Accounts.Add(item)
            _store.Save()
            Return item.Id
        End SyncLock
    End Function

    Public Function GetBalance(ByVal accountId As Integer) As Decimal Implements IBankControl.GetBalance
        SyncLock _store.Lock
            Return Account(accountId).Balance
        End SyncLock
    End Function

    ''' <summary>
    ''' Adds the amount to the balance (a negative amount takes it off) and logs the change.
    ''' </summary>
    Public Function Credit(ByVal accountId As Integer, ByVal amount As Decimal) As Boolean Implements IBankControl.Credit
        SyncLock _store.Lock
            Account(accountId).Balance += amount
            Dim item As New ChargeLogItem()
            item.ChargeLogId = _store.ChargeLog.Count + 1
            item.AccountId = accountId
            item.Amount = amount
            item.OperateType = If(amount >= 0, ChargeType.Charge, ChargeType.Refund)
            item.CreateDateTime = Now
            _store.ChargeLog.Add(item)
            _store.Save()
            Return True
        End SyncLock
    End Function

    Public Function GetChangeLog(ByVal accountId As Integer, ByVal startDate As Date, ByVal endDate As Date) As IList(Of ChargeLogItem) Implements IBankControl.GetChangeLog
        Return GetChangeLog(startDate, endDate).Where(Function(i) i.AccountId = accountId).ToList()
    End Function

    Public Function GetChangeLog(ByVal startDate As Date, ByVal endDate As Date) As IList(Of ChargeLogItem) Implements IBankControl.GetChangeLog
        SyncLock _store.Lock
            Return _store.ChargeLog.Where(Function(i) i.CreateDateTime >= startDate AndAlso i.CreateDateTime < endDate).ToList()
        End SyncLock
    End Function
End Class

Public Class AccountPolicyControl
    Implements IAccountPolicyControl
    Private _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Public Function GetAccountPolicy(ByVal accountPolicyId As Integer) As AccountPolicyData Implements IAccountPolicyControl.GetAccountPolicy
        SyncLock _store.Lock
            Return _store.AccountPolicies.FirstOrDefault(Function(p) p.Id = accountPolicyId)
        End SyncLock
    End Function

    Public Function GetAccountPolicyList() As IList(Of AccountPolicyData) Implements IAccountPolicyControl.GetAccountPolicyList
        SyncLock _store.Lock
            Return _store.AccountPolicies.ToList()
        End SyncLock
    End Function

    Public Function GetAccountPolicyItem(ByVal accountPolicyItemId As Integer) As AccountPolicyItemData Implements IAccountPolicyControl.GetAccountPolicyItem
        SyncLock _store.Lock
            Return _store.AccountPolicyItems.FirstOrDefault(Function(i) i.AccountPolicyItemId = accountPolicyItemId)
        End SyncLock
    End Function

    Public Function GetAccountPolicyItemList(ByVal accountPolicyId As Integer) As IList(Of AccountPolicyItemData) Implements IAccountPolicyControl.GetAccountPolicyItemList
        SyncLock _store.Lock
            Return _store.AccountPolicyItems.Where(Function(i) i.AccountPolicyId = accountPolicyId).ToList()
        End SyncLock
    End Function
End Class

Public Class PstnGeneralRateControl
    Implements IPstnGeneralRateControl
    Private _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Public Function GetGeneralRateList(ByVal pstnRateGroupId As Integer) As IList(Of PstnGeneralRate) Implements IPstnGeneralRateControl.GetGeneralRateList
        SyncLock _store.Lock
            Return _store.Rates.Where(Function(r) r.PstnRateGroupId = pstnRateGroupId).Select(Function(r) r.Rate).ToList()
        End SyncLock
    End Function

    Public Function GetGeneralRate(ByVal pstnRateGroupId As Integer, ByVal pstnRateId As Integer) As PstnGeneralRate Implements IPstnGeneralRateControl.GetGeneralRate
        Return GetGeneralRateList(pstnRateGroupId).FirstOrDefault(Function(r) r.Id = pstnRateId)
    End Function

    Public Sub Add(ByVal pstnRateGroupId As Integer, ByVal rate As PstnGeneralRate) Implements IPstnGeneralRateControl.Add
        SyncLock _store.Lock
            rate.Id = If(_store.Rates.Count = 0, 1, _store.Rates.Max(Function(r) r.Rate.Id) + 1)
            Dim item As New GroupRate()
            item.PstnRateGroupId = pstnRateGroupId
            item.Rate = rate
            _store.Rates.Add(item)
            _store.Save()
        End SyncLock
    End Sub

    Public Sub Update(ByVal pstnRateGroupId As Integer, ByVal rate As PstnGeneralRate) Implements IPstnGeneralRateControl.Update
        SyncLock _store.Lock
            _store.Rates.First(Function(r) r.PstnRateGroupId = pstnRateGroupId AndAlso r.Rate.Id = rate.Id).Rate = rate
            _store.Save()
        End SyncLock
    End Sub

    Public Sub Delete(ByVal pstnRateGroupId As Integer, ByVal pstnRateId As Integer) Implements IPstnGeneralRateControl.Delete
        SyncLock _store.Lock
            _store.Rates.RemoveAll(Function(r) r.PstnRateGroupId = pstnRateGroupId AndAlso r.Rate.Id = pstnRateId)
            _store.Save()
        End SyncLock
    End Sub

    Public Function CreatePstnRateGroup(ByVal groupName As String) As PstnRateGroupData Implements IPstnGeneralRateControl.CreatePstnRateGroup
        SyncLock _store.Lock
            Dim group As New PstnRateGroupData(_store.PstnRateGroups.Max(Function(g) g.Id) + 1, groupName)
            _store.PstnRateGroups.Add(group)
            _store.Save()
            Return group
        End SyncLock
    End Function

    Public Function GetPstnRateGroup() As IList(Of PstnRateGroupData) Implements IPstnGeneralRateControl.GetPstnRateGroup
        SyncLock _store.Lock
            Return _store.PstnRateGroups.ToList()
        End SyncLock
    End Function
End Class
