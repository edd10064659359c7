' Fetches call detail records for the public SIP user group and removes older ones, delegating
' every lookup to SipUserGroup, SipUser, IncomingDomainSystem or UserCallDetails. Each public
' method resolves the public group or creates a fresh client on each call, so the class holds no
' state and calls can come in any order. When the group, user or incoming item is not found, an
' empty list is returned instead of Nothing.
Imports Dordaza.Sip.Common

Public Class Cdr

    ''' <summary>
    ''' Returns the public group's records for a single day, or an empty list when there is no
    ''' public group.
    ''' </summary>
    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer) As IList(Of Dordaza.Sip.Common.UserCallDetailData)
        Dim oGroup As Dordaza.WebSite.Client.SipUserGroup = Dordaza.WebSite.Client.SipUserGroup.GetUserGroupByPublic()
        If oGroup IsNot Nothing Then
            Return oGroup.GetCdr(year, month, day)
        End If
        Return New List(Of Sip.Common.UserCallDetailData)
    End Function
    ''' <summary>
    ''' Month-wide variant of the group lookup, with the same empty-list fallback.
    ''' </summary>
    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer) As IList(Of Dordaza.Sip.Common.UserCallDetailData)
        Dim oGroup As Dordaza.WebSite.Client.SipUserGroup = Dordaza.WebSite.Client.SipUserGroup.GetUserGroupByPublic()
        If oGroup IsNot Nothing Then
            Return oGroup.GetCdr(year, month)
        End If
        Return New List(Of Sip.Common.UserCallDetailData)
    End Function
    ''' <summary>
    ''' The integer callingType selects how userName is read: 0 is a SIP user in the public group,
    ''' and 1 is an incoming domain key. Values 2 and 3 only set the enum and return the empty list,
    ''' as does any other number.
    ''' </summary>
    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer, ByVal userName As String, ByVal callingType As Integer) As IList(Of Dordaza.Sip.Common.UserCallDetailData)
        Dim result As IList(Of UserCallDetailData) = New List(Of UserCallDetailData)
        Dim userGroup As Dordaza.WebSite.Client.SipUserGroup = Dordaza.WebSite.Client.SipUserGroup.GetUserGroupByPublic()
        Dim userCallType As Dordaza.Sip.Common.CallingType
        Select Case callingType
            Case 0
                userCallType = Dordaza.Sip.Common.CallingType.User
                If userGroup IsNot Nothing Then
                    Dim user As Dordaza.WebSite.Client.SipUser = userGroup.GetUser(userName)
                    If user IsNot Nothing Then
                        result = user.GetCdr(year, month)
                    End If
                End If
            Case 1
                userCallType = Dordaza.Sip.Common.CallingType.Enterprise
                Dim provider As New Dordaza.Sip.Common.IncomingDomainSystem
                Dim incomingItem As Dordaza.Sip.Common.IncomingServerData = provider.GetIncomingItem(userName)
                If incomingItem IsNot Nothing Then
                    ' The window runs from the first of the month up to, but not including, the
                    ' first of the next month. With month 12, AddMonths(1) rolls over to January
                    ' of the following year. An out-of-range year or month makes the DateTime
                    ' constructor throw.
                    Dim beginTime As New DateTime(year, month, 1, 0, 0, 0)
                    Dim endTime As DateTime = beginTime.AddMonths(1)
                    Dim callDetailClient As New Dordaza.WebSite.Client.UserCallDetails
                    ' This returns early, so an enterprise result never passes through the shared
                    ' result variable.
                    Return callDetailClient.GetUserCdr(incomingItem.ID, userCallType, beginTime, endTime)
                End If
            Case 2
                userCallType = Dordaza.Sip.Common.CallingType.Operator
            Case 3
                userCallType = Dordaza.Sip.Common.CallingType.Road
        End Select
        Return result
    End Function
    ''' <summary>
    ''' Forwards to UserCallDetails.GetUserCdr with an added calling-way filter, creating a new
    ''' client for each call.
    ''' </summary>
    Private Function GetCdrCore(ByVal userId As Sip.Common.Identify, ByVal callingType As Sip.Common.CallingType, ByVal startDateTime As Date, ByVal endDateTime As Date, ByVal callingWay As Sip.Common.CallingWay) As IList(Of Sip.Common.UserCallDetailData)
        Dim oCdrClient As New Dordaza.WebSite.Client.UserCallDetails
        Return oCdrClient.GetUserCdr(userId, callingType, startDateTime, endDateTime, callingWay)
    End Function
    ''' <summary>
    ''' Day-level counterpart of the monthly overload, with the same 0 to 3 dispatch on callingType.
    ''' </summary>
    Public Function GetCdr(ByVal year As Integer, ByVal month As Integer, ByVal day As Integer, ByVal userName As String, ByVal callingType As Integer) As IList(Of Dordaza.Sip.Common.UserCallDetailData)
        Dim result As IList(Of UserCallDetailData) = New List(Of UserCallDetailData)
        Dim userGroup As Dordaza.WebSite.Client.SipUserGroup = Dordaza.WebSite.Client.SipUserGroup.GetUserGroupByPublic()
        Dim userCallType As Dordaza.Sip.Common.CallingType
        Select Case callingType
            Case 0
                userCallType = Dordaza.Sip.Common.CallingType.User
                If userGroup IsNot Nothing Then
                    Dim user As Dordaza.WebSite.Client.SipUser = userGroup.GetUser(userName)
                    If user IsNot Nothing Then
                        result = user.GetCdr(year, month, day)
                    End If
                End If
            Case 1
                userCallType = Dordaza.Sip.Common.CallingType.Enterprise
                Dim provider As New Dordaza.Sip.Common.IncomingDomainSystem
                Dim incomingItem As Dordaza.Sip.Common.IncomingServerData = provider.GetIncomingItem(userName)
                If incomingItem IsNot Nothing Then
                    ' The window is a single day from midnight to the next midnight. A day that
                    ' the month lacks, such as 31 in a 30-day month, throws in the constructor.
                    Dim beginTime As New DateTime(year, month, day, 0, 0, 0)
                    Dim endTime As DateTime = beginTime.AddDays(1)
                    Dim callDetailClient As New Dordaza.WebSite.Client.UserCallDetails
                    Return callDetailClient.GetUserCdr(incomingItem.ID, userCallType, beginTime, endTime)
                End If
            Case 2
                userCallType = Dordaza.Sip.Common.CallingType.Operator
            Case 3
                userCallType = Dordaza.Sip.Common.CallingType.Road
        End Select
        Return result
    End Function
    ''' <summary>
    ''' Passes the cutoff straight to a new UserCallDetails client, which deletes the records dated
    ''' before it.
    ''' </summary>
    Public Sub DeleteCDR(ByVal beforeDate As DateTime)
        Dim callDetailClient As New Dordaza.WebSite.Client.UserCallDetails
        callDetailClient.DeleteCDR(beforeDate)
    End Sub
End Class
