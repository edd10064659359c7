Imports Dordaza.Sip.Common
Imports Dordaza.WebSite.Client
Imports Xunit

''' <summary>
''' The web client classes as the pages call them, through Remoting to the SIP server stand-in.
''' </summary>
Public Class WebClientTests
    Implements IClassFixture(Of SipServerFixture)

    ''' <summary>
    ''' xUnit builds one SipServerFixture for the whole class and passes it here, so every test
    ''' talks to the same server data and changes made by one test stay visible to the others.
    ''' </summary>
    Public Sub New(ByVal fixture As SipServerFixture)
    End Sub

    <Fact>
    Public Sub UsersAreCreatedUpdatedAndDeletedButTheLicenceRefusesAddUser()
        Dim created As SipUser = SipUser.Create("dave", "dave-pw")
        Assert.Equal("dave@127.0.0.1", created.AddressOfRecord)
        Assert.Equal(1, created.PstnRateGroup.Id)
        Assert.Equal(2, created.AccountPolicy.Id)

        Dim data As SipUserData = SipUserManager.GetUser("dave")
        ' Policy 2 is the one named Prepaid, and a new user starts with Status true.
        Assert.Equal("Prepaid", data.UserAccountPolicyName)
        Assert.True(data.Status)
        data.Password = "new-pw"
        data.CanInternationalPSTN = False
        data.Status = False
        data.TermlessForwardUri = "sip:erin@127.0.0.1"
        SipUserManager.Update(data)
        Dim again As SipUserData = SipUserManager.GetUserById(data.UserId)
        Assert.Equal("new-pw", again.Password)
        Assert.False(again.CanInternationalPSTN)
        ' CanLocalPSTN was not touched before Update, so it must come back with its earlier value
        ' of true.
        Assert.True(again.CanLocalPSTN)
        Assert.False(again.Status)
        Assert.Equal("sip:erin@127.0.0.1", again.TermlessForwardUri)
        Assert.Contains("dave", SipUserManager.GetUsers().Select(Function(u) u.UserName))

        SipUserManager.Delete(again)
        Assert.Null(SipUserManager.GetUser("dave"))

        Dim refused As New SipUserData()
        refused.UserName = "frank"
        refused.Password = "frank-pw"
        ' AddUser must throw for this user, and the next line checks that the failed call left no
        ' user named frank behind.
        Assert.Throws(Of Exception)(Function() SipUserManager.AddUser(refused))
        Assert.Null(SipUserManager.GetUser("frank"))
    End Sub

    <Fact>
    Public Sub CreatedUsersKeepTheirRateGroupAndNamesWithOneHashGetTwoIds()
        Dim nightRates As New PstnRateGroup(New PstnRateGroupData(2, "Night"))
        SipUser.Create("mia", "mia-pw", SipUserGroup.GetUserGroupByPublic(), AccountPolicy.GetAccountPolicy(1), nightRates)
        ' The chosen rate group is stored in the user's Modules under PstnRateGroup as its id in
        ' text, so group 2 reads back as "2".
        Assert.Equal("2", SipUser.GetUser("mia").UserInfo.Modules("PstnRateGroup"))

        ' The two names are used as separate user names; the asserts require different ids and a
        ' lookup by the second id to return the second name rather than the first.
        Dim names As String() = RtpProxyTests.TextsWithOneHashCode("user")
        Dim first As SipUser = SipUser.Create(names(0), "pw")
        Dim second As SipUser = SipUser.Create(names(1), "pw")
        Assert.NotEqual(first.Id, second.Id)
        Assert.Equal(names(1), SipUser.GetUser(second.Id).UserName)
    End Sub

    <Fact>
    Public Sub GroupsHoldTheirUsers()
        Dim group As SipUserGroup = SipUserGroup.Create("Sales", "sales desk")
        Dim gina As SipUser = group.Add("gina", "gina-pw")
        ' The new group holds only gina, and the public group does not see her.
        Assert.Equal({"gina"}, SipUserGroup.GetUserGroup("Sales").GetUsers().Select(Function(u) u.UserName))
        Assert.Equal("gina", SipUserGroup.GetUserGroup("Sales").GetUser(gina.Id).UserName)
        Assert.Null(SipUserGroup.GetUserGroupByPublic().GetUser("gina"))
        ' Removing the group keeps it out of group lists in later tests that share the server.
        SipUserGroup.Remove(group)
    End Sub

    <Fact>
    Public Sub BankCreditsBalanceAndKeepsTheChangeLog()
        Dim user As SipUser = SipUser.Create("hank", "hank-pw")
        Dim bank As New Bank()
        bank.Credit(user.BankAccountId, 12.5D)
        user.Charge(-2.5D)
        ' Credit adds 12.5 and Charge adds its argument, so 12.5 + (-2.5) = 10.
        Assert.Equal(10D, SipUserManager.GetUser("hank").Balance)
        ' The window of one hour either side of now catches both entries, and the log lists them
        ' in order: credit first, then the negative charge, which is recorded as a Refund.
        Dim log As IList(Of ChargeLogItem) = SipUserManager.GetChangeLog("hank", Now.AddHours(-1), Now.AddHours(1))
        Assert.Equal({12.5D, -2.5D}, log.Select(Function(i) i.Amount))
        Assert.Equal(ChargeType.Refund, log(1).OperateType)
        Assert.All(log, Sub(i) Assert.Equal("hank", i.OperateUser))
    End Sub

    <Fact>
    Public Sub PstnRatesAreAddedUpdatedAndDeletedInTheirGroup()
        Dim manager As New PstnRateGroupManager()
        Dim rate As New PstnGroupGeneralRate()
        rate.PstnRateGroupId = 1
        rate.Prefix = "0044"
        rate.UnitPrice = 0.3D
        rate.Unit = 60
        rate.Location = "UK"
        manager.Add(rate)
        ' The added rate is found again by its prefix through WebPstn, which gives the Id needed
        ' by Update and Delete.
        Dim added As PstnGeneralRate = WebPstn.GetPstnList().Single(Function(r) r.Prefix = "0044")
        manager.Update(1, added, "0044", 0.25D, 30, "United Kingdom", added.Id)
        Dim updated As PstnGeneralRate = manager.GetGeneralRateList(1).Single(Function(r) r.Id = added.Id)
        Assert.Equal(0.25D, updated.UnitPrice)
        Assert.Equal("United Kingdom", updated.Location)
        ' Delete gets blank prefix, price, unit and location; the group, the rate object and its
        ' Id are what the test relies on, and group 1 must be left empty afterwards.
        manager.Delete(1, updated, "", 0, 0, "", added.Id)
        Assert.Empty(manager.GetGeneralRateList(1))
        ' Only one rate group exists, named Public.
        Assert.Equal({"Public"}, manager.GetPstnRateGroupList().Select(Function(g) g.GroupName))
    End Sub

    <Fact>
    Public Sub RoutesAndIncomingDomainsAreKept()
        Dim routing As New Routing()
        ' Identify.Empty is passed for a new entry; the route is then found again through the list
        ' and changed on the returned object.
        routing.Add(New RoutingData(Identify.Empty, "^0", "sip:$1@gw", "sip:gw.example"))
        Dim route As RoutingData = routing.GetRoutingList().Single()
        route.ServerRemoteUri = "sip:gw2.example"
        routing.Update(route)
        Assert.Equal("sip:gw2.example", routing.GetRoutingList().Single().ServerRemoteUri)
        routing.Delete(route)
        Assert.Empty(routing.GetRoutingList())

        Dim domains As New IncomingDomainSystem()
        domains.Add(New IncomingServerData(Identify.Empty, "trunk1", "carrier.example", "^\+", ""))
        Dim domain As IncomingServerData = domains.GetIncomingItem("trunk1")
        domain.ServerDomain = "carrier2.example"
        domains.Update(domain)
        ' On IncomingDomainSystem, GetRoutingList returns the incoming domain entries, so the
        ' updated domain is read back from it.
        Assert.Equal("carrier2.example", domains.GetRoutingList().Single().ServerDomain)
        domains.Delete(domain)
        Assert.Null(domains.GetIncomingItem("trunk1"))
    End Sub

    <Fact>
    Public Sub OnlineUsersOfTheGroupAndDialogsWithHangUp()
        ' Of the public group's users, only alice is online in the server data.
        Assert.Equal({"alice"}, SipUserGroup.GetUserGroupByPublic().GetOnlineUsers().Select(Function(r) r.UserName))
        Dim dialogs As New DialogSystem()
        Assert.Equal("call-7@127.0.0.1", dialogs.GetDialogSessionData(7).CallID)
        ' Hanging up dialog 7 leaves no dialog at all, so it was the only one.
        dialogs.HangUpDialogSession(7)
        Assert.Empty(dialogs.DialogsSession)
    End Sub

    <Fact>
    Public Sub CallRecordsByDayMonthUserAndReports()
        Dim cdr As New Dordaza.Web.Client.ObjectSource.Cdr()
        ' November 3 holds two of the month's three records.
        Assert.Equal(2, cdr.GetCdr(2026, 11, 3).Count)
        Assert.Equal(3, cdr.GetCdr(2026, 11).Count)
        ' For alice with 0 as the last argument, the called ids come back in this order: bob, then
        ' a phone number.
        Assert.Equal({"bob", "0105551234"}, cdr.GetCdr(2026, 11, "alice", 0).Select(Function(r) r.CalledId))

        Dim alice As SipUser = SipUser.GetUser("alice")
        Dim details As New UserCallDetails()
        ' The range from November 1 to December 1 gives the same three records as the whole month.
        Assert.Equal(3, details.GetUserCdr(alice.Id, CallingType.SipUser, New Date(2026, 11, 1), New Date(2026, 12, 1)).Count)
        Dim report As CdrUserReportData = alice.GetCdrReport(2026, 11)
        Assert.Equal("alice", report.UserName)
        Assert.Equal(2, report.CallerCount)
        Assert.Equal(1, report.CalledCount)
        ' Alice placed two calls and received one (2 + 1 = 3); the group sum of 2.2 less her 2.0
        ' as caller leaves 0.2 on the remaining record.
        Assert.Equal(2D, report.CallerSumAmount)
        Assert.Equal(2, SipUserGroup.GetUserGroupByPublic().GetCdr(2026, 11, CallingWay.Called).Count)
        Dim groupReport As CdrGroupReportData = SipUserGroup.GetUserGroupByPublic().GetCdrReport(2026, 11)
        Assert.Equal(3, groupReport.Count)
        Assert.Equal(2.2D, groupReport.Sum)
        Dim lastCdrs As New CdrSystem()
        ' LastCDRs holds four rows, one more than November's three, so it is not limited to that
        ' month.
        Assert.Equal(4, lastCdrs.LastCDRs.Tables("Cdr").Rows.Count)
    End Sub

    <Fact>
    Public Sub CallRecordsAreEmptyWithoutThePublicGroup()
        ' Renaming the Users group makes all three Cdr queries return empty lists, not errors; the
        ' Finally block restores the name so the other tests still find the group.
        Dim groups As New UserGroupSystem()
        Dim data As SipUserGroupData = groups.GetUserGroup("Users")
        data.Name = "Users-renamed"
        groups.Update(data)
        Try
            Dim cdr As New Dordaza.Web.Client.ObjectSource.Cdr()
            Assert.Empty(cdr.GetCdr(2026, 11))
            Assert.Empty(cdr.GetCdr(2026, 11, "alice", 0))
            Assert.Empty(cdr.GetCdr(2026, 11, 3, "alice", 0))
        Finally
            data.Name = "Users"
            groups.Update(data)
        End Try
    End Sub

    <Fact>
    Public Sub DeleteCdrRemovesTheRecordsBeforeTheDate()
        Dim group As SipUserGroup = SipUserGroup.GetUserGroupByPublic()
        Dim details As New UserCallDetails()
        ' One record falls in January 2025; DeleteCDR with January 1, 2026 removes it and leaves
        ' the three 2026 records.
        Assert.Single(details.GetUserGroupCdr(group.Id, New Date(2025, 1, 1), New Date(2025, 2, 1)))
        details.DeleteCDR(New Date(2026, 1, 1))
        Assert.Empty(details.GetUserGroupCdr(group.Id, New Date(2025, 1, 1), New Date(2025, 2, 1)))
        Assert.Equal(3, details.GetUserGroupCdr(group.Id, New Date(2026, 1, 1), New Date(2027, 1, 1)).Count)
    End Sub

    <Fact>
    Public Sub MessagesGoToOneUserOrToAll()
        Dim messages As IMessageSystemControl = MessageSystemFactory.GetInstance()
        ' Each send returns the new message's Guid, which the test uses to find that message on
        ' the top-10 board.
        Dim toOne As Guid = messages.SendMessage("admin", "alice", "hello alice")
        Dim toAll As Guid = messages.SendAllUsersMessage("admin", "maintenance tonight")
        Dim board As IList(Of BoardMessageData) = messages.GetBoardMessageTop10List()
        Assert.Equal("alice", board.Single(Function(m) m.BoardMessageId = toOne).Called)
        Assert.Equal("maintenance tonight", board.Single(Function(m) m.BoardMessageId = toAll).Content)
    End Sub

    <Fact>
    Public Sub GenericDataIsSavedAndTheServiceIsAvailable()
        Assert.True(Service.IsAvailable())
        Dim generic As New Generic()
        Dim data As GenericData = generic.GetData()
        data.maxForward = 30
        ' SetData takes the whole GenericData back, so the changed maxForward reads back as 30.
        generic.SetData(data)
        Assert.Equal(30, generic.GetData().maxForward)
    End Sub

    <Fact>
    Public Sub ExternalAddressSettingsAreKept()
        ' Each factory is kept in a variable, as the page does: Mono runs a call made directly on
        ' New of a Remoting type on the proxy itself.
        Dim factory As New ExternIPFactoryServiceSystemFactory()
        Dim staticFactory As New StaticExternalIPSystemFactory()
        Dim upnpFactory As New UPnPExternalIPSystemFactory()
        Dim dynamicFactory As New DynamicExternIPSystemFactory()
        staticFactory.GetInstance().ExternalIPAddressString = "203.0.113.9"
        factory.GetInstance().SelectExternIPServiceMode = ExternIPModeType.Static
        factory.GetInstance().Enable = True
        upnpFactory.GetInstance().CanMappingMediaPort = True
        dynamicFactory.GetInstance().DynamicExternIPCheckInterval = 120

        Assert.Equal(ExternIPModeType.Static, factory.GetInstance().SelectExternIPServiceMode)
        Assert.True(factory.GetInstance().Enable)
        Assert.Equal("203.0.113.9", staticFactory.GetInstance().ExternalIPAddressString)
        ' The address set through the static factory is also read through the dynamic factory, so
        ' the two share one external address.
        Assert.Equal("203.0.113.9", dynamicFactory.GetInstance().ExternalIPAddressString)
        Assert.True(upnpFactory.GetInstance().CanMappingMediaPort)
        Assert.Equal(120, dynamicFactory.GetInstance().DynamicExternIPCheckInterval)
    End Sub
End Class

''' <summary>
''' These tests take no fixture: ConfigureClient is called alone, and IsAvailable must then return
''' false rather than throw.
''' </summary>
Public Class ServiceDownTests
    <Fact>
    Public Sub ServiceIsNotAvailableWhenTheSipServerIsDown()
        SipServerFixture.ConfigureClient()
        Assert.False(Service.IsAvailable())
    End Sub
End Class
