' PSTN rates grouped by an Integer rate group id: every rate member takes that group id first, and
' a rate inside a group is addressed by pstnRateId. Groups are created by name, which returns
' PstnRateGroupData, and GetPstnRateGroup lists them.
Imports System.Collections.Generic

Public Interface IPstnGeneralRateControl

    Function GetGeneralRateList(ByVal pstnRateGroupId As Integer) As IList(Of PstnGeneralRate)
    Sub Update(ByVal pstnRateGroupId As Integer, ByVal rate As PstnGeneralRate)
    Function GetGeneralRate(ByVal pstnRateGroupId As Integer, ByVal pstnRateId As Integer) As PstnGeneralRate

    Sub Delete(ByVal pstnRateGroupId As Integer, ByVal pstnRateId As Integer)

    Sub Add(ByVal pstnRateGroupId As Integer, ByVal rate As PstnGeneralRate)

    Function CreatePstnRateGroup(ByVal groupName As String) As PstnRateGroupData
    Function GetPstnRateGroup() As IList(Of PstnRateGroupData)
End Interface
