' Translates between SipUser accounts and flat SipUserData records for the web layer. Every read
' path fetches an account and passes it through BuildSipUserData. AddUser checks the count of
' existing users against ProvisoInfoSystem.GetMaxUsers before creating an account with the public
' policy, group and rate group. Update copies the editable fields back and persists them with
' account.Update. GetChangeLog reads bank charge records for the account's bank ID and labels each
' one with the user's name.
Imports Dordaza.Sip.Common
Imports Dordaza.Sip.SystemFrameworks

Public Class SipUserManager
    ''' <summary>
    ''' Copies the account's fields into a new SipUserData. Any exception is logged and not
    ''' rethrown, and the object built so far is returned with its remaining fields unset, or
    ''' Nothing if construction itself failed.
    ''' </summary>
    Private Shared Function BuildSipUserData(ByVal account As SipUser) As SipUserData
        Dim userData As SipUserData = Nothing
        Try
            userData = New SipUserData()
            userData.UserId = CStr(account.Id.Id)

            userData.UserName = account.UserName
            userData.AddressOfRecord = account.AddressOfRecord
            userData.Password = account.Password
            ' Valid maps to True; every other status maps to False.
            If account.Status = SipUserStatus.Valid Then
                userData.Status = True
            Else : userData.Status = False
            End If


            userData.AccountPolicyId = account.AccountPolicy.Id
            userData.CanInDomainSip = account.Authorization.CanInDomainSip
            userData.CanInternationalPSTN = account.Authorization.CanInternationalPSTN
            userData.CanLocalPSTN = account.Authorization.CanLocalPSTN
            userData.BankAccountId = account.BankAccountId
            userData.Balance = account.Balance
            userData.NoAnserForwardUri = account.NoAnserForwardUri
            userData.OnBusyForwardUri = account.OnBusyForwardUri
            userData.TermlessForwardUri = account.TermlessForwardUri
            userData.UserAccountPolicyName = account.AccountPolicy.Name
            userData.PstnRateGroupId = account.PstnRateGroup.Id
        Catch ex As Exception
            Log.LogError("BuildSipUserData时报错:", ex)
        End Try

        Return userData
    End Function
    Public Shared Function GetUserById(ByVal Id As String) As SipUserData

        Dim sipId As Identify = Identify.NewIdentify(Id)
        ' An ID that parses to Identify.Empty is treated as not found and is never looked up.
        If sipId.Equals(Identify.Empty) Then Return Nothing
        Dim account As SipUser = SipUser.GetUser(sipId)
        If account Is Nothing Then Return Nothing
        Return BuildSipUserData(account)
    End Function
    Public Shared Function GetUser(ByVal userName As String) As SipUserData
        Dim account As SipUser = SipUser.GetUser(userName)
        If account Is Nothing Then Return Nothing
        Return BuildSipUserData(account)
    End Function

    Public Shared Function GetUsers() As List(Of SipUserData)

        Dim accounts As IList(Of SipUser) = SipUser.GetUsers()
        Dim userList As New List(Of SipUserData)
        For Each account As SipUser In accounts
            userList.Add(BuildSipUserData(account))
        Next
        Return userList
    End Function

    Public Shared Function AddUser(ByVal user As SipUserData) As SipUserData
        Dim provideInfo As New ProvisoInfoSystem
        Dim u As IList(Of User)

        Dim user_worker As New Users
        u = user_worker.GetUserList
        If u IsNot Nothing Then
            Dim count As Integer = u.Count
            ' The limit counts existing users: with a maximum of 50 and 50 users already present,
            ' adding throws before any account is created.
            If count >= provideInfo.GetMaxUsers() Then
                Throw New Exception("已超过最大用户数.")
            End If

        End If

        Dim account As SipUser = SipUser.Create(user.UserName, user.Password, SipUserGroup.GetUserGroupByPublic())


        ' The public policy, group and rate group are assigned after creation and are persisted by
        ' the Update call below.
        account.AccountPolicy = AccountPolicy.GetAccountPolicyByPublic()
        account.UserGroup = SipUserGroup.GetUserGroupByPublic()
        account.PstnRateGroup = PstnRateGroup.GetPstnRateGroupByPublic()
        account.Update()

        Return BuildSipUserData(account)
    End Function

    Public Shared Sub Update(ByVal user As SipUserData)
        Dim account As SipUser = SipUser.GetUser(Identify.NewIdentify(user.UserId))
        ' An unknown ID is ignored without error.
        If account Is Nothing Then
            Return
        End If
        ' Sets the ID on the account's existing policy object instead of assigning a different
        ' policy object; the rate group near the end is handled the same way.
        account.AccountPolicy.Id = user.AccountPolicyId
        account.Authorization.CanInDomainSip = user.CanInDomainSip
        account.Authorization.CanInternationalPSTN = user.CanInternationalPSTN
        account.Authorization.CanLocalPSTN = user.CanLocalPSTN
        account.BankAccountId = user.BankAccountId
        account.NoAnserForwardUri = user.NoAnserForwardUri
        account.OnBusyForwardUri = user.OnBusyForwardUri
        account.Password = user.Password
        ' True becomes Valid and False becomes InValid, the reverse of the mapping in
        ' BuildSipUserData.
        If user.Status = True Then
            account.Status = SipUserStatus.Valid
        Else : account.Status = SipUserStatus.InValid
        End If
        account.TermlessForwardUri = user.TermlessForwardUri
        account.PstnRateGroup.Id = user.PstnRateGroupId
        account.Update()
    End Sub

    Public Shared Sub Delete(ByVal user As SipUserData)
        SipUser.Delete(Identify.NewIdentify(user.UserId))
    End Sub

    Public Shared Function GetChangeLog(ByVal userName As String, ByVal startDate As DateTime, ByVal endDate As DateTime) As IList(Of ChargeLogItem)

        Dim account As SipUser = SipUser.GetUser(userName)
        ' An unknown user name returns Nothing rather than an empty list.
        If account Is Nothing Then
            Return Nothing
        End If
        Dim accountBank As New Bank
        Dim result = accountBank.GetChangeLog(account.BankAccountId, startDate, endDate)
        ' Each returned item is stamped with the account's user name as its operating user.
        For Each o As ChargeLogItem In result
            o.OperateUser = account.UserName
        Next
        Return result
    End Function

End Class
