''' <summary>
''' User group store: Create takes a name and a description and returns the new SipUserGroupData.
''' Groups are fetched by Identify or by name, listed, updated as whole objects and removed by id.
''' </summary>
Public Interface IUserGroup
    Function Create(ByVal userGroupName As String, ByVal description As String) As SipUserGroupData

    Function GetUserGroup(ByVal groupId As Identify) As SipUserGroupData

    Function GetUserGroup(ByVal groupName As String) As SipUserGroupData

    Function GetUserGroups() As IList(Of SipUserGroupData)

    Sub Remove(ByVal userGroupId As Identify)
    Sub Update(ByVal sipUserGroupData As SipUserGroupData)


End Interface
