' Implements IUserGroup by forwarding each call, with its arguments and result unchanged, to the
' IUserGroup passed to the constructor, and derives from LifetimeControl. Apart from that worker
' it holds no state.
Imports System
Imports System.Collections.Generic
Public Class UserGroupSystem

    Inherits LifetimeControl
    Implements IUserGroup


    ''' <summary>
    ''' Only the one-argument constructor sets this field; after New() it stays Nothing, and every
    ''' member then throws NullReferenceException.
    ''' </summary>
    Dim _work As IUserGroup


    Public Sub New()

    End Sub

    Public Sub New(ByVal work As IUserGroup)
        _work = work
    End Sub

    Public Function Create(ByVal userGroupName As String, ByVal description As String) As SipUserGroupData Implements IUserGroup.Create
        Return _work.Create(userGroupName, description)
    End Function

    Public Function GetUserGroup(ByVal groupId As Dordaza.Sip.Common.Identify) As SipUserGroupData Implements IUserGroup.GetUserGroup
        Return _work.GetUserGroup(groupId)
    End Function

    ''' <summary>
    ''' This overload is chosen by the String argument and forwards to the worker's by-name lookup.
    ''' </summary>
    Public Function GetUserGroup(ByVal groupName As String) As SipUserGroupData Implements IUserGroup.GetUserGroup
        Return _work.GetUserGroup(groupName)
    End Function

    Public Function GetUserGroups() As System.Collections.Generic.IList(Of SipUserGroupData) Implements IUserGroup.GetUserGroups
        Return _work.GetUserGroups()
    End Function

    Public Sub Remove(ByVal userGroupId As Dordaza.Sip.Common.Identify) Implements IUserGroup.Remove
        _work.Remove(userGroupId)
    End Sub

    Public Sub Update(ByVal sipUserGroupData As SipUserGroupData) Implements IUserGroup.Update
        _work.Update(sipUserGroupData)
    End Sub

End Class
