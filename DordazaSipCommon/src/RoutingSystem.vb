''' <summary>
''' Routing facade over an IRoutingControl, in which every member forwards straight to the worker
''' passed to the constructor. If the parameterless constructor is used, _work stays Nothing and
''' each call throws NullReferenceException.
''' </summary>
Public Class RoutingSystem
    Inherits LifetimeControl
    Implements IRoutingControl


    Private _work As IRoutingControl


    Public Sub New()
    End Sub

    Public Sub New(work As IRoutingControl)
        _work = work
    End Sub

    Public Sub Update(data As RoutingData) Implements IRoutingControl.Update
        _work.Update(data)
    End Sub

    Public Sub Add(routing As RoutingData) Implements IRoutingControl.Add
        _work.Add(routing)
    End Sub

    Public Sub Delete(routing As RoutingData) Implements IRoutingControl.Delete
        _work.Delete(routing)
    End Sub

    Public Function GetRoutingList() As System.Collections.Generic.IList(Of RoutingData) Implements IRoutingControl.GetRoutingList
        Return _work.GetRoutingList()
    End Function
End Class
