Imports Dordaza.Sip.Common

''' <summary>
''' Wraps one PstnRateGroupData of PstnGeneralRateSystem, like SipUserGroup wraps its data.
''' </summary>
Public Class PstnRateGroup
    Private Shared _work As New PstnGeneralRateSystem
    Private _data As PstnRateGroupData

    Sub New(ByVal data As PstnRateGroupData)
        _data = data
    End Sub

    Public Shared Function GetPstnRateGroup(ByVal id As Integer) As PstnRateGroup
        Return New PstnRateGroup(_work.GetPstnRateGroup().FirstOrDefault(Function(g) g.Id = id))
    End Function

    ''' <summary>
    ''' Group 1, the one SipUser.Create gives new accounts.
    ''' </summary>
    Public Shared Function GetPstnRateGroupByPublic() As PstnRateGroup
        Return GetPstnRateGroup(1)
    End Function

    Public Property Id() As Integer
        Get
            Return _data.Id
        End Get
        Set(ByVal value As Integer)
            _data.Id = value
        End Set
    End Property

    Public Function GetGeneralRateList() As IList(Of PstnGeneralRate)
        Return _work.GetGeneralRateList(Id)
    End Function
End Class
