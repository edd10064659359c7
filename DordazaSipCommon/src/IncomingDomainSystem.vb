' Remotable wrapper whose IincomingServerControl members pass straight through to the worker
' supplied at construction; it stores nothing itself. Those members add, update, delete and list
' IncomingServerData and look it up per user.
Imports System.Collections
Imports System.Collections.Generic
Public Class IncomingDomainSystem
    Inherits LifetimeControl
    Implements IincomingServerControl

    Public Sub New()
    End Sub
    Public Sub New(ByVal work As IincomingServerControl)
        _work = work
    End Sub

    ''' <summary>
    ''' Set only by the one-argument constructor. With New() it stays Nothing, so every member call
    ''' fails with a NullReferenceException.
    ''' </summary>
    Private _work As IincomingServerControl




    Sub Update(ByVal routing As IncomingServerData) Implements IincomingServerControl.Update


        _work.Update(routing)
    End Sub


    Sub Add(ByVal routing As IncomingServerData) Implements IincomingServerControl.Add

        _work.Add(routing)
    End Sub

    Sub Delete(ByVal routing As IncomingServerData) Implements IincomingServerControl.Delete

        _work.Delete(routing)
    End Sub


    Function GetRoutingList() As System.Collections.Generic.IList(Of IncomingServerData) Implements IincomingServerControl.GetRoutingList

        Return _work.GetRoutingList()
    End Function

    Public Function GetIncomingItem(ByVal username As String) As IncomingServerData Implements IincomingServerControl.GetIncomingItem
        Return _work.GetIncomingItem(username)
    End Function
End Class
