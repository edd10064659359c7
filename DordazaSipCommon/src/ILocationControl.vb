' Reads registrations: either all of them, or only the users online within one user group.
Imports System.Collections.Generic
Public Interface ILocationControl

    ReadOnly Property Registrations() As IList(Of RegistrationData)

    Function GetOnlineUsers(ByVal userGroupId As Identify) As IList(Of RegistrationData)

End Interface
