' Manages general PSTN rates within rate groups through one PstnGeneralRateSystem owned by each
' manager, and lists the rate groups themselves. Add, Update and Delete each pick out the group id
' and rate fields they need and hand them to that worker, so the manager keeps no rate data of its
' own. Add takes the group id from the incoming rate, while Update and Delete take it as a
' separate argument.
Imports Dordaza.Sip.Common

Public Class PstnRateGroupManager
    Private _work As PstnGeneralRateSystem = New PstnGeneralRateSystem
    Private _pstnGroupId As Integer

    ''' <summary>
    ''' Only prefix, unit price, unit and location are copied, and the group id is passed alongside.
    ''' No Id is set on the new PstnGeneralRate, so this call does not pick which stored record it
    ''' becomes.
    ''' </summary>
    Public Sub Add(ByVal rate As PstnGroupGeneralRate)
        Dim rateInfo As PstnGeneralRate = New PstnGeneralRate
        rateInfo.Prefix = rate.Prefix
        rateInfo.UnitPrice = rate.UnitPrice
        rateInfo.Unit = rate.Unit
        rateInfo.Location = rate.Location
        _work.Add(rate.PstnRateGroupId, rateInfo)
    End Sub

    Public Function GetGeneralRateList(ByVal pstnGroupId As Integer) As IList(Of PstnGeneralRate)
        Return _work.GetGeneralRateList(pstnGroupId)
    End Function


    Public Sub Update(ByVal pstnGroupId As Integer, ByVal rate As PstnGeneralRate, ByVal Prefix As String, ByVal UnitPrice As Decimal, ByVal Unit As Integer, ByVal Location As String, ByVal id As Integer)
        ' The stored record is built from the separate field values, and id tells the worker which
        ' rate in the group to replace.
        Dim rateInfo As PstnGeneralRate = BuildRate(Prefix, UnitPrice, Unit, Location, id)
        _work.Update(pstnGroupId, rateInfo)
    End Sub

    Private Function BuildRate(ByVal Prefix As String, ByVal UnitPrice As Decimal, ByVal Unit As Integer, ByVal Location As String, ByVal id As Integer) As PstnGeneralRate
        Dim rateInfo As PstnGeneralRate = New PstnGeneralRate
        rateInfo.Prefix = Prefix
        rateInfo.UnitPrice = UnitPrice
        rateInfo.Unit = Unit
        rateInfo.Location = Location
        rateInfo.Id = id
        Return rateInfo
    End Function

    Public Sub Delete(ByVal pstnGroupId As Integer, ByVal rate As PstnGeneralRate, ByVal Prefix As String, ByVal UnitPrice As Decimal, ByVal Unit As Integer, ByVal Location As String, ByVal id As Integer)
        ' Only the group id and rate id reach the worker, so the other arguments do not change
        ' which rate is removed.
        _work.Delete(pstnGroupId, id)
    End Sub
    Public Function GetPstnRateGroupList() As IList(Of PstnRateGroupData)
        Return _work.GetPstnRateGroup()
    End Function
End Class
