' Remotable wrapper exposing the registration list and the online users per group. Both members
' forward to the ILocationControl worker passed to its constructor.
Imports System.Collections.Generic
Public Class LocationSystem
    Inherits LifetimeControl
    Implements ILocationControl



    ''' <summary>
    ''' Nothing after the parameterless constructor, in which case both members throw.
    ''' </summary>
    Private _work As ILocationControl

    Public Sub New()
    End Sub
    Public Sub New(ByVal work As ILocationControl)
        _work = work
    End Sub

    Public ReadOnly Property Registrations() As System.Collections.Generic.IList(Of RegistrationData) Implements ILocationControl.Registrations
        Get
            Return _work.Registrations
        End Get
    End Property


    Public Function GetOnlineUsers(ByVal userGroupId As Identify) As System.Collections.Generic.IList(Of RegistrationData) Implements ILocationControl.GetOnlineUsers
        Return _work.GetOnlineUsers(userGroupId)
    End Function
End Class
