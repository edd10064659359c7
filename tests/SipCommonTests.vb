Imports System.Configuration
Imports Dordaza.Sip.Common
Imports Xunit

Public Class SipCommonTests
    <Fact>
    Public Sub IdentifyParsesTextAndComparesById()
        ' Parsing from text is expected to turn the digits into the numeric Id.
        Assert.Equal(12, Identify.NewIdentify("12").Id)
        ' Text that is not a whole number must give back the shared Empty instance itself;
        ' Assert.Same checks for that instance, so an equal copy would fail.
        Assert.Same(Identify.Empty, Identify.NewIdentify("12a"))
        ' Equality is expected to follow only the numeric Id: an instance made with New and one
        ' made by NewIdentify, both holding 5, match, while 5 and 6 differ. The string "5" never
        ' equals an Identify, even though its text is the same.
        Assert.True(New Identify(5).Equals(Identify.NewIdentify(5)))
        Assert.False(New Identify(5).Equals(New Identify(6)))
        Assert.False(New Identify(5).Equals("5"))
    End Sub

    <Fact>
    Public Sub UserModulesAreKeptThroughUserModules()
        ' Values set through Modules are expected to be written into User.Modules. The test
        ' rebuilds a User from that string and a new UserInfo over it, so the writing side and the
        ' reading side must agree on one format.
        Dim info As New UserInfo(New User("alice", "secret", "alice@example"))
        info.Modules("CallForward") = "sip:bob@example"
        info.Modules("PstnRateGroup") = "3"
        Dim stored As String = info.User.Modules

        Dim again As New UserInfo(New User("alice", "secret", "alice@example", stored, Identify.NewIdentify(1)))
        Assert.Equal("sip:bob@example", again.Modules("CallForward"))
        Assert.Equal("3", again.Modules("PstnRateGroup"))
        ' A module name that was never set is expected to read back as Nothing, with no exception.
        Assert.Null(again.Modules("Missing"))
    End Sub

    ''' <summary>
    ''' Only the type and the id of each side vary; the other CallingEntry arguments are fixed, so
    ''' classification can depend only on those two things.
    ''' </summary>
    Private Shared Function Session(ByVal caller As CallingType, ByVal callerId As String, ByVal called As CallingType, ByVal calledId As String) As CallingSession
        Dim s As New CallingSession()
        s.Caller = New CallingEntry(caller, 0, callerId, Identify.Empty, False)
        s.Called = New CallingEntry(called, 0, calledId, Identify.Empty, False)
        Return s
    End Function

    <Fact>
    Public Sub CallingServiceClassifiesBySidesAndPrefix()
        Dim service As New CallingService()
        ' Two SIP users give SipDomain. A number starting with 0 on the outbound side gives
        ' domestic, and one starting with 00 on the inbound side gives international. A number
        ' with neither prefix, and an anonymous caller with no id, both give Unknown.
        Assert.Equal(CallingServiceType.SipDomain, service.GetServiceType(Session(CallingType.SipUser, "alice", CallingType.SipUser, "bob")))
        Assert.Equal(CallingServiceType.DomesticPSTN, service.GetServiceType(Session(CallingType.SipUser, "alice", CallingType.OutboundDomain, "0105551234")))
        Assert.Equal(CallingServiceType.InternationalPSTN, service.GetServiceType(Session(CallingType.InboundDomain, "0044207", CallingType.SipUser, "bob")))
        Assert.Equal(CallingServiceType.Unknown, service.GetServiceType(Session(CallingType.SipUser, "alice", CallingType.OutboundDomain, "5551234")))
        Assert.Equal(CallingServiceType.Unknown, service.GetServiceType(Session(CallingType.AnonymousSipUser, Nothing, CallingType.SipUser, "bob")))
    End Sub

    <Fact>
    Public Sub PstnRatesSortLongestPrefixFirst()
        Dim rates As New List(Of PstnRateData)
        For Each prefix As String In {"86", "8610", "861"}
            Dim rate As New PstnRateData()
            rate.Prefix = prefix
            rates.Add(rate)
        Next
        ' The sort uses PstnRateData's own comparison. For a number beginning 8610, the most
        ' specific of the three prefixes must come first.
        rates.Sort()
        Assert.Equal({"8610", "861", "86"}, rates.Select(Function(r) r.Prefix))
    End Sub

    <Fact>
    Public Sub AccountPolicyItemsAreEqualByTheirExpressionsAndId()
        Dim a As New AccountPolicyItemData()
        a.AccountPolicyItemId = 4
        a.AccountExpressionBody = "x * 2"
        Dim b As New AccountPolicyItemData()
        b.AccountPolicyItemId = 4
        b.AccountExpressionBody = "x * 2"
        ' Equality is expected to cover both the id and the expression body. Changing only the
        ' body from "x * 2" to "x * 3" breaks it, and neither Nothing nor a string with the same
        ' text matches.
        Assert.True(a.Equals(b))
        b.AccountExpressionBody = "x * 3"
        Assert.False(a.Equals(b))
        Assert.False(a.Equals(Nothing))
        Assert.False(a.Equals("x * 2"))
    End Sub

    Private Class DatabaseName
        Inherits DatabaseTypeFactory(Of String)

        ''' <summary>
        ''' Returns the enum name, so the assertion can see which DatabaseType the base factory
        ''' chose and passed in.
        ''' </summary>
        Protected Overrides Function GetNewInstance(ByVal dbtype As DatabaseType) As String
            Return dbtype.ToString()
        End Function
    End Class

    <Fact>
    Public Sub DatabaseTypeFactoryFollowsTheSetting()
        ' The factory is expected to choose SQLite from the test configuration; this override only
        ' turns the choice into text.
        Assert.Equal("SQLite", New DatabaseName().GetInstance())
    End Sub

    Private Class MemoryProvider
        Implements IGenericDataProviderControl

        ''' <summary>
        ''' Load hands Data back by reference, so fields the test sets on it are seen by the next
        ''' assignment. Saves counts only the whole-object Save; the name/value overload ignores its
        ''' input.
        ''' </summary>
        Public Data As New GenericData()
        Public Saves As Integer

        Public Function Load() As GenericData Implements IGenericDataProviderControl.Load
            Return Data
        End Function

        Public Sub Save(ByVal data As GenericData) Implements IGenericDataProviderControl.Save
            Me.Data = data
            Saves += 1
        End Sub

        Public Function GetNameValue(ByVal name As String) As String Implements IGenericDataProviderControl.GetNameValue
            Return Nothing
        End Function

        Public Sub Save(ByVal name As String, ByVal value As String) Implements IGenericDataProviderControl.Save
        End Sub
    End Class

    <Fact>
    Public Sub ApplicationConfigurationSavesDefaultsOnFirstRunOnly()
        Dim provider As New MemoryProvider()
        ' With publicIP empty, assigning the provider is expected to act as a first run. It fills
        ' in the defaults, saves exactly once and ends with a non-empty public IP.
        provider.Data.publicIP = ""
        ApplicationConfiguration.DataProviderControl = provider
        Assert.Equal(1, provider.Saves)
        Assert.Equal(5060, ApplicationConfiguration.Port)
        Assert.Equal(500, ApplicationConfiguration.T1)
        Assert.Equal(70, ApplicationConfiguration.MaxForward)
        Assert.Equal("SIP Server 2008 v2.1", ApplicationConfiguration.ServerBanner)
        Assert.NotEqual("", ApplicationConfiguration.PublicIP)

        ' Data is now the object saved by the first run, with publicIP filled in. Assigning again
        ' must not save a second time, but it must pick up the changed port.
        provider.Data.port = 5070
        ApplicationConfiguration.DataProviderControl = provider
        Assert.Equal(1, provider.Saves)
        Assert.Equal(5070, ApplicationConfiguration.Port)
    End Sub

    <Fact>
    Public Sub RtpDispenserSectionIsReadFromTheConfig()
        ' Reads the RtpDispenser section from the test's app config and expects its two servers,
        ' in the order the file lists them.
        Dim section As RtpDispenserConfigurationSection = CType(ConfigurationManager.GetSection("RtpDispenser"), RtpDispenserConfigurationSection)
        Assert.Equal({"rtp-a", "rtp-b"}, section.RtpServers.Cast(Of RtpServerElement)().Select(Function(e) e.Name))
    End Sub
End Class
