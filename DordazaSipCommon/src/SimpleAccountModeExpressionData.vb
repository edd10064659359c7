''' <summary>
''' Serializable holder of a single PstnRateGroupId, set through the constructor or directly.
''' </summary>
<Serializable()> _
Public Class SimpleAccountModeExpressionData
    Public PstnRateGroupId As Integer

    Public Sub New()


    End Sub

    Public Sub New(pstnRateGroupId As Integer)
        Me.PstnRateGroupId = pstnRateGroupId
    End Sub

End Class
