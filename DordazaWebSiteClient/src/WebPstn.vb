' Lists the general PSTN rates of the public rate group.
Imports Dordaza.Sip.Common

Public Class WebPstn
    Public Shared Function GetPstnList() As IList(Of PstnGeneralRate)
        Return PstnRateGroup.GetPstnRateGroupByPublic().GetGeneralRateList()

    End Function
End Class
