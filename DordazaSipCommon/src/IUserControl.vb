' User store contract: CRUD on User objects, the full Users list and per-group lists. It also has
' four GetUser overloads, chosen by argument type, that look a user up by Identify or by name,
' with or without a user group.
Imports System.Collections.Generic

Public Interface IUserControl

    ReadOnly Property Users() As IList(Of User)
    Function AddUser(ByVal user As User) As User
    Sub DelUser(ByVal userId As Identify)
    Sub UpdateUser(ByVal user As User)
    Function GetUser(ByVal userId As Identify) As User
    Function GetUser(ByVal username As String) As User
    Function GetUser(ByVal userName As String, ByVal userGroupId As Identify) As User
    Function GetUser(ByVal userId As Identify, ByVal userGroupId As Identify) As User
    Function GetUserList(ByVal userGroupId As Identify) As IList(Of User)
End Interface
