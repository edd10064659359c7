''' <summary>
''' Forwards each IAccountPolicyControl lookup unchanged to the worker passed to the one-argument
''' constructor, on top of the LifetimeControl base. The class adds no caching, checks or
''' conversion, so results and failures are exactly those of the worker. The parameterless
''' constructor leaves the worker unset.
''' </summary>
Public Class AccountPolicySystem
    Inherits LifetimeControl
    Implements IAccountPolicyControl

    Dim _work As IAccountPolicyControl

    Public Sub New()
    End Sub

    Public Sub New(ByVal work As IAccountPolicyControl)
        _work = work
    End Sub

    Public Function GetAccountPolicy(ByVal accountPolicyId As Integer) As AccountPolicyData Implements IAccountPolicyControl.GetAccountPolicy
        Return _work.GetAccountPolicy(accountPolicyId)
    End Function

    Public Function GetAccountPolicyItem(ByVal accountPolicyItemId As Integer) As AccountPolicyItemData Implements IAccountPolicyControl.GetAccountPolicyItem
        Return _work.GetAccountPolicyItem(accountPolicyItemId)
    End Function

    Public Function GetAccountPolicyItemList(ByVal accountPolicyId As Integer) As System.Collections.Generic.IList(Of AccountPolicyItemData) Implements IAccountPolicyControl.GetAccountPolicyItemList
        Return _work.GetAccountPolicyItemList(accountPolicyId)
    End Function

    Public Function GetAccountPolicyList() As System.Collections.Generic.IList(Of AccountPolicyData) Implements IAccountPolicyControl.GetAccountPolicyList
        Return _work.GetAccountPolicyList()
    End Function
End Class
