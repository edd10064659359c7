' Stand-in for the SIP server (not in this code base): the data it keeps, in one XML file that is
' loaded at start and saved on every change.
Imports System.IO
Imports System.Xml.Serialization
Imports Dordaza.Sip.Common

Public Class BankAccount
    Public Id As Integer
    Public Name As String
    Public Balance As Decimal
End Class

Public Class GroupRate
    Public PstnRateGroupId As Integer
    Public Rate As PstnGeneralRate
End Class

Public Class ExternIPSettings
    Public Enable As Boolean
    Public Mode As ExternIPModeType = ExternIPModeType.NullExternalIP
    Public DynamicCheckInterval As Integer = 60
    Public StaticAddress As String = ""
    Public UPnPRouteAddress As String = ""
    Public UPnPSignallingPort As Boolean
    Public UPnPMediaPort As Boolean
End Class

Public Class Store
    Public Users As New List(Of User)
    Public UserGroups As New List(Of SipUserGroupData)
    Public Accounts As New List(Of BankAccount)
    Public ChargeLog As New List(Of ChargeLogItem)
    Public AccountPolicies As New List(Of AccountPolicyData)
    Public AccountPolicyItems As New List(Of AccountPolicyItemData)
    Public PstnRateGroups As New List(Of PstnRateGroupData)
    Public Rates As New List(Of GroupRate)
    Public Routes As New List(Of RoutingData)
    Public IncomingDomains As New List(Of IncomingServerData)
    Public Registrations As New List(Of RegistrationData)
    Public Dialogs As New List(Of DialogSessionBaseData)
    Public CallRecords As New List(Of UserCallDetailData)
    Public Messages As New List(Of BoardMessageData)
    Public Generic As GenericData
    Public Listening As Boolean = True
    Public ExternIP As New ExternIPSettings

    <XmlIgnore()> Public FileName As String
    <XmlIgnore()> Public ReadOnly Lock As New Object

    Private Shared ReadOnly Serializer As New XmlSerializer(GetType(Store))

    ''' <summary>
    ''' A missing file starts with what the clients ask for by name or id: the public user group
    ''' "Users" (id 1), account policies 1 and 2, PSTN rate group 1 and the generic data.
    ''' </summary>
    Public Shared Function Load(ByVal fileName As String) As Store
        Dim data As Store
        If File.Exists(fileName) Then
            Using stream As FileStream = File.OpenRead(fileName)
                data = CType(Serializer.Deserialize(stream), Store)
            End Using
        Else
            data = New Store()
            data.UserGroups.Add(New SipUserGroupData(Identify.NewIdentify(1), "Users", "Public user group", Now))
            data.AccountPolicies.Add(New AccountPolicyData(1, "Default"))
            data.AccountPolicies.Add(New AccountPolicyData(2, "Prepaid"))
            data.PstnRateGroups.Add(New PstnRateGroupData(1, "Public"))
            data.Generic = New GenericData()
            data.Generic.domain = "127.0.0.1"
            data.Generic.publicIP = "127.0.0.1"
            data.Generic.port = 5060
            data.Generic.t1 = 500
            data.Generic.t2 = 4000
            data.Generic.t4 = 5000
            data.Generic.maxForward = 70
            data.Generic.Version = "1.0"
            data.Generic.serverBanner = "SIP Server 2008 v1.0"
        End If
        data.FileName = fileName
        data.Save()
        Return data
    End Function

    Public Sub Save()
        SyncLock Lock
            Using stream As FileStream = File.Create(FileName)
                Serializer.Serialize(stream, Me)
            End Using
        End SyncLock
    End Sub
End Class
