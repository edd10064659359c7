Imports Dordaza.Sip.Common

''' <summary>
''' Wraps one AccountPolicyData of AccountPolicySystem.
''' </summary>
Public Class AccountPolicy
    ''' <summary>
    ''' Shared by all instances, so every lookup goes through one AccountPolicySystem.
    ''' </summary>
    Private Shared _work As New AccountPolicySystem
    Private _data As AccountPolicyData

    Sub New(ByVal data As AccountPolicyData)
        _data = data
    End Sub

    Public Shared Function GetAccountPolicy(ByVal id As Integer) As AccountPolicy
        ' The wrapper holds whatever the system returns for id; if that is Nothing, Id and Name
        ' throw on first use.
        Return New AccountPolicy(_work.GetAccountPolicy(id))
    End Function

    ''' <summary>
    ''' Policy 2, the one SipUser.Create gives new accounts.
    ''' </summary>
    Public Shared Function GetAccountPolicyByPublic() As AccountPolicy
        Return GetAccountPolicy(2)
    End Function

    Public Property Id() As Integer
        Get
            Return _data.Id
        End Get
        Set(ByVal value As Integer)
            ' Changes only this wrapper's data object; nothing here saves it back.
            _data.Id = value
        End Set
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return _data.Name
        End Get
    End Property
End Class
