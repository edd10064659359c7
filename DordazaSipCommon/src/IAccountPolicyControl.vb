' Read-only lookups of account policies and their items, by id or as lists;
' GetAccountPolicyItemList takes a policy id, so it lists items one policy at a time.
Imports System.Collections.Generic

Public Interface IAccountPolicyControl

    Function GetAccountPolicy(ByVal accountPolicyId As Integer) As AccountPolicyData
    Function GetAccountPolicyList() As IList(Of AccountPolicyData)
    Function GetAccountPolicyItem(ByVal accountPolicyItemId As Integer) As AccountPolicyItemData
    Function GetAccountPolicyItemList(ByVal accountPolicyId As Integer) As IList(Of AccountPolicyItemData)

End Interface
