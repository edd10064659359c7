Imports Dordaza.Sip.Common

''' <summary>
''' A PSTN rate with the rate group it belongs to.
''' </summary>
Public Class PstnGroupGeneralRate
    Inherits PstnGeneralRate

    Public Property PstnRateGroupId As Integer
End Class
