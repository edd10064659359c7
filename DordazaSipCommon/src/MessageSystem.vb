Imports System.Collections.Generic
''' <summary>
''' Remoting front for the message system; every member forwards to _work.
''' </summary>
Public Class MessageSystem
    Inherits LifetimeControl
    Implements IMessageSystemControl

    ''' <summary>
    ''' Every member dereferences this field and returns the result unchanged.
    ''' </summary>
    Private _work As IMessageSystemControl

    ''' <summary>
    ''' This constructor leaves _work unset, so each forwarding call on such an instance throws
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal work As IMessageSystemControl)
        _work = work
    End Sub

    Public Function SendMessage(ByVal caller As String, ByVal callee As String, ByVal Message As String) As Guid Implements IMessageSystemControl.SendMessage
        Return _work.SendMessage(caller, callee, Message)
    End Function

    Public Function SendAllUsersMessage(ByVal caller As String, ByVal Message As String) As Guid Implements IMessageSystemControl.SendAllUsersMessage
        Return _work.SendAllUsersMessage(caller, Message)
    End Function

    Public Function GetBoardMessageTop10List() As IList(Of BoardMessageData) Implements IMessageSystemControl.GetBoardMessageTop10List
        Return _work.GetBoardMessageTop10List()
    End Function
End Class
