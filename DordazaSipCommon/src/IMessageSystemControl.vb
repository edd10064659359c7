' Sends a message to one callee or to all users, with each send returning a Guid, and lists board
' messages through GetBoardMessageTop10List.
Imports System.Collections.Generic

Public Interface IMessageSystemControl
    Function SendMessage(ByVal caller As String, ByVal callee As String, ByVal Message As String) As Guid
    Function SendAllUsersMessage(ByVal caller As String, ByVal Message As String) As Guid
    Function GetBoardMessageTop10List() As IList(Of BoardMessageData)

End Interface
