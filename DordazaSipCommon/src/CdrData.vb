''' <summary>
''' Data shapes for call detail records and their reports. CdrMasterData holds one call's caller,
''' called party, addressing, dialog and timing fields. The three report classes hold lists of
''' CdrReportItemData and compute their totals afresh on every getter call by walking those lists,
''' so a total can't drift from its items. CdrUserReportData keeps separate caller-side and
''' called-side lists, while CdrGroupReportData keeps one. DialogSessionData adds a history object
''' to DialogSessionBaseData's fields and keeps it out of XML serialization.
''' </summary>
Public Class CdrMasterData
    Private _CdrMasterId As System.Guid
    ''' <summary>
    ''' Every property of this class is Overridable, so a derived class can replace any getter or
    ''' setter; the base ones only store and return the field.
    ''' </summary>
    Overridable Property CdrMasterId() As System.Guid
        Get
            Return _CdrMasterId
        End Get
        Set(ByVal Value As System.Guid)
            _CdrMasterId = Value
        End Set
    End Property

    Private _CallerId As String
    Overridable Property CallerId() As String
        Get
            Return _CallerId
        End Get
        Set(ByVal Value As String)
            _CallerId = Value
        End Set
    End Property

    Private _CallerPublicIP As String
    Overridable Property CallerPublicIP() As String
        Get
            Return _CallerPublicIP
        End Get
        Set(ByVal Value As String)
            _CallerPublicIP = Value
        End Set
    End Property

    Private _CallerPublicPort As Integer
    Overridable Property CallerPublicPort() As Integer
        Get
            Return _CallerPublicPort
        End Get
        Set(ByVal Value As Integer)
            _CallerPublicPort = Value
        End Set
    End Property

    Private _CallerUserAgent As String
    Overridable Property CallerUserAgent() As String
        Get
            Return _CallerUserAgent
        End Get
        Set(ByVal Value As String)
            _CallerUserAgent = Value
        End Set
    End Property

    Private _CallID As String
    Overridable Property CallID() As String
        Get
            Return _CallID
        End Get
        Set(ByVal Value As String)
            _CallID = Value
        End Set
    End Property

    Private _CalledId As String
    Overridable Property CalledId() As String
        Get
            Return _CalledId
        End Get
        Set(ByVal Value As String)
            _CalledId = Value
        End Set
    End Property

    Private _DialogId As String
    Overridable Property DialogId() As String
        Get
            Return _DialogId
        End Get
        Set(ByVal Value As String)
            _DialogId = Value
        End Set
    End Property

    Private _AcctStartTime As DateTime
    Overridable Property AcctStartTime() As DateTime
        Get
            Return _AcctStartTime
        End Get
        Set(ByVal Value As DateTime)
            _AcctStartTime = Value
        End Set
    End Property

    Private _AcctStopTime As DateTime
    Overridable Property AcctStopTime() As DateTime
        Get
            Return _AcctStopTime
        End Get
        Set(ByVal Value As DateTime)
            _AcctStopTime = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; nothing in this class computes it from AcctStartTime and AcctStopTime, so a
    ''' writer must keep the three consistent itself.
    ''' </summary>
    Private _SessionTime As Long
    Overridable Property SessionTime() As Long
        Get
            Return _SessionTime
        End Get
        Set(ByVal Value As Long)
            _SessionTime = Value
        End Set
    End Property

    Private _ByeUser As String
    Overridable Property ByeUser() As String
        Get
            Return _ByeUser
        End Get
        Set(ByVal Value As String)
            _ByeUser = Value
        End Set
    End Property

    Private _CreateDateTime As DateTime
    Overridable Property CreateDateTime() As DateTime
        Get
            Return _CreateDateTime
        End Get
        Set(ByVal Value As DateTime)
            _CreateDateTime = Value
        End Set
    End Property


End Class
''' <summary>
''' Splits report items into a caller list and a called list and totals each side separately. The
''' user name and date range are stored only as labels and are not used to filter the items.
''' </summary>
<Serializable()> _
Public Class CdrUserReportData
    ''' <summary>
    ''' Both lists start as Nothing, and the four total getters run For Each over them. Each list
    ''' must be assigned before its totals are read, or a NullReferenceException is thrown; an empty
    ''' list is fine.
    ''' </summary>
    Private _callerlist As IList(Of CdrReportItemData)
    Private _calledList As IList(Of CdrReportItemData)
    Private _userName As String
    Private _startDate As Date
    Private _endDate As Date
    Public Property UserName() As String
        Get
            Return _userName
        End Get
        Set(ByVal value As String)
            _userName = value
        End Set
    End Property

    Public Property StartDateTime() As Date
        Get
            Return _startDate
        End Get
        Set(ByVal value As Date)
            _startDate = value
        End Set
    End Property

    Public Property EndDateTime() As Date
        Get
            Return _endDate
        End Get
        Set(ByVal value As Date)
            _endDate = value
        End Set
    End Property
    Private _CallerCount As Integer
    ''' <summary>
    ''' Sums Count over the caller items: items with Count 3 and 5 give 8, and an empty list gives
    ''' 0. The setter discards its value, so reads always return the live sum.
    ''' </summary>
    Public Property CallerCount() As Integer
        Get
            Dim itemList As CdrReportItemData
            Dim count As Integer

            For Each itemList In _callerlist
                count = count + itemList.Count
            Next

            Return count
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property
    Private _CalledCount As Integer
    ''' <summary>
    ''' Same sum as CallerCount but over the called list. Adding Counts past Integer.MaxValue raises
    ''' an OverflowException under VB's default checked arithmetic.
    ''' </summary>
    Public Property CalledCount() As Integer
        Get
            Dim itemList As CdrReportItemData
            Dim count As Integer

            For Each itemList In _calledList
                count = count + itemList.Count
            Next

            Return count
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property
    Private _CallerSumAmount As Decimal
    ''' <summary>
    ''' Decimal sum of SumAmount over the caller items. For example, 1.50 + 2.25 gives 3.75, with
    ''' the cents kept exact. Assignments are ignored.
    ''' </summary>
    Public Property CallerSumAmount() As Decimal
        Get
            Dim itemList As CdrReportItemData
            Dim sum As Decimal
            For Each itemList In _callerlist

                sum = sum + itemList.SumAmount
            Next
            Return sum
        End Get
        Set(ByVal value As Decimal)

        End Set
    End Property
    Private _CalledSumAmount As Decimal
    ''' <summary>
    ''' Called-side counterpart of CallerSumAmount, summed the same way over the called list.
    ''' </summary>
    Public Property CalledSumAmount() As Decimal
        Get
            Dim itemList As CdrReportItemData
            Dim sum As Decimal
            For Each itemList In _calledList

                sum = sum + itemList.SumAmount
            Next
            Return sum
        End Get
        Set(ByVal value As Decimal)

        End Set
    End Property
    ''' <summary>
    ''' Returns the stored list itself, not a copy, so items added or changed through it show up in
    ''' the totals on the next read.
    ''' </summary>
    Public Property CallerReportItemList() As IList(Of CdrReportItemData)
        Get
            Return _callerlist
        End Get
        Set(ByVal value As IList(Of CdrReportItemData))
            _callerlist = value
        End Set
    End Property
    Public Property CalledReportItemList() As IList(Of CdrReportItemData)
        Get
            Return _calledList
        End Get
        Set(ByVal value As IList(Of CdrReportItemData))
            _calledList = value
        End Set
    End Property
End Class
''' <summary>
''' Group-level report over a single item list. UserGroupName is kept in a field named _userName,
''' and every total is again computed from the list on each read.
''' </summary>
<Serializable()> _
Public Class CdrGroupReportData
    Private _list As IList(Of CdrReportItemData)
    Private _userName As String
    Private _startDate As Date
    Private _endDate As Date

    Public Property UserGroupName() As String
        Get
            Return _userName
        End Get
        Set(ByVal value As String)
            _userName = value
        End Set
    End Property
    Public Property StartDate() As Date
        Get
            Return _startDate
        End Get
        Set(ByVal value As Date)
            _startDate = value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return _endDate
        End Get
        Set(ByVal value As Date)
            _endDate = value
        End Set
    End Property
    Public Property CreateReportDate() As Date
        Get

        End Get
        Set(ByVal value As Date)

        End Set
    End Property
    ''' <summary>
    ''' Total of Count over all items. _list must be assigned first, since For Each over Nothing
    ''' throws. Setting this property has no effect.
    ''' </summary>
    Public Property Count() As Integer
        Get
            Dim itemList As CdrReportItemData
            Dim total As Integer
            For Each itemList In _list
                total = total + itemList.Count
            Next
            Return total
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property
    ''' <summary>
    ''' Sums each item's MinuteCount, so items of 12 and 30 give 42. Assignments are ignored.
    ''' </summary>
    Public Property SumSessionTimes() As Integer
        Get
            Dim itemList As CdrReportItemData
            Dim sum As Integer
            For Each itemList In _list
                sum = sum + itemList.MinuteCount
            Next
            Return sum
        End Get
        Set(ByVal value As Integer)

        End Set
    End Property
    ''' <summary>
    ''' Decimal total of SumAmount across all items; an empty list yields 0.
    ''' </summary>
    Public Property Sum() As Decimal
        Get
            Dim itemList As CdrReportItemData
            Dim total As Decimal
            total = 0
            For Each itemList In _list
                total = total + itemList.SumAmount
            Next
            Return total
        End Get
        Set(ByVal value As Decimal)

        End Set
    End Property

    ''' <summary>
    ''' This is the same list instance that the totals read, so edits through it change Count,
    ''' SumSessionTimes and Sum.
    ''' </summary>
    Public Property CdrAgentReportItemList() As IList(Of CdrReportItemData)
        Get
            Return _list
        End Get
        Set(ByVal value As IList(Of CdrReportItemData))
            _list = value
        End Set
    End Property
End Class

''' <summary>
''' One report row: a Category label with its Count, MinuteCount and SumAmount. The report classes
''' above read the last three to build their totals and do not use Category.
''' </summary>
<Serializable()> _
Public Class CdrReportItemData

    Private _Category As String

    Public Property Category() As String
        Get
            Return _Category
        End Get
        Set(ByVal value As String)
            _Category = value
        End Set
    End Property
    Private _Count As Integer

    Public Property Count() As Integer
        Get
            Return _Count
        End Get
        Set(ByVal value As Integer)
            _Count = value
        End Set
    End Property
    Private _MinuteCount As Integer

    Public Property MinuteCount() As Integer
        Get
            Return _MinuteCount
        End Get
        Set(ByVal value As Integer)
            _MinuteCount = value
        End Set
    End Property
    Private _SumAmount As Decimal

    Public Property SumAmount() As Decimal
        Get
            Return _SumAmount
        End Get
        Set(ByVal value As Decimal)
            _SumAmount = value
        End Set
    End Property



End Class

''' <summary>
''' Dialog session record with every DialogSessionBaseData field plus the HistoryCallingSession
''' object.
''' </summary>
<Serializable()> _
Public Class DialogSessionData
    Inherits DialogSessionBaseData
    Private _historyCallingSession As HistoryCallingSessions
    ''' <summary>
    ''' XmlIgnore and SoapIgnore keep this property out of XmlSerializer output, in both literal and
    ''' SOAP-encoded form. The backing field isn't marked NonSerialized, so binary serialization
    ''' under Serializable still carries it.
    ''' </summary>
    <Xml.Serialization.XmlIgnore(), Xml.Serialization.SoapIgnore()> _
    Public Property HistoryCallingSession() As HistoryCallingSessions
        Get
            Return _historyCallingSession
        End Get
        Set(ByVal value As HistoryCallingSessions)
            _historyCallingSession = value
        End Set
    End Property
End Class
