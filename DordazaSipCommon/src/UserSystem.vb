' Implements IUserControl as a thin pass-through. Each member, including the Users property,
' forwards to the IUserControl supplied at construction and returns that object's result as is,
' with no checks of its own. The class derives from LifetimeControl.
Imports System
Imports System.Collections.Generic
Public Class UserSystem
    Inherits LifetimeControl
    Implements IUserControl

    ''' <summary>
    ''' Worker behind all calls; the parameterless constructor leaves it Nothing, so members called
    ''' on such an instance throw NullReferenceException.
    ''' </summary>
    Dim _work As IUserControl


    Public Sub New()

    End Sub

    Public Sub New(ByVal work As IUserControl)
        _work = work
    End Sub

#Region "CRUD"

    Public Function AddUser(ByVal user As User) As User Implements IUserControl.AddUser

        Return _work.AddUser(user)
    End Function

    Public Sub DelUser(ByVal userId As Dordaza.Sip.Common.Identify) Implements IUserControl.DelUser
        _work.DelUser(userId)
    End Sub

    Public Sub UpdateUser(ByVal user As User) Implements IUserControl.UpdateUser
        _work.UpdateUser(user)
    End Sub

    Public ReadOnly Property Users() As System.Collections.Generic.IList(Of User) Implements IUserControl.Users
        Get
            Return _work.Users
        End Get
    End Property

    Public Function GetUser(ByVal userId As Dordaza.Sip.Common.Identify) As User Implements IUserControl.GetUser
        Return _work.GetUser(userId)
    End Function

    Public Function GetUser(ByVal username As String) As User Implements IUserControl.GetUser

        Return _work.GetUser(username)
    End Function
    ''' <summary>
    ''' The two-argument overloads are told apart by the type of the first argument: Identify
    ''' selects this one and String selects the next, and each forwards to the worker's matching
    ''' overload.
    ''' </summary>
    Public Function GetUser(ByVal userId As Dordaza.Sip.Common.Identify, ByVal userGroupId As Dordaza.Sip.Common.Identify) As User Implements IUserControl.GetUser

        Return _work.GetUser(userId, userGroupId)
    End Function
    Public Function GetUser(ByVal userName As String, ByVal userGroupId As Dordaza.Sip.Common.Identify) As User Implements IUserControl.GetUser

        Return _work.GetUser(userName, userGroupId)
    End Function

    Public Function GetUserList(ByVal userGroupId As Dordaza.Sip.Common.Identify) As System.Collections.Generic.IList(Of User) Implements IUserControl.GetUserList
        Return _work.GetUserList(userGroupId)
    End Function

#End Region


End Class
