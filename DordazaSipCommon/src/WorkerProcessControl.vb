' Remotable wrapper for a worker process that forwards every call to an inner
' IWorkerProcessControl. The forwarded calls cover starting and stopping listening, status and
' uptime, the generic settings and password changes. The inner worker comes from the one-argument
' constructor or, after New(), from ISetupWorkerControl.WorkerControl. It must be in place before
' any forwarded call.
Imports Dordaza.Sip.SystemFrameworks

Public Class WorkerProcessControl
    Inherits MarshalByRefObject
    Implements IWorkerProcessControl, ISetupWorkerControl

    Private _worker As IWorkerProcessControl



    Public Sub New()
    End Sub
    Public Sub New(ByVal work As IWorkerProcessControl)
        _worker = work
    End Sub
    ''' <summary>
    ''' Returning Nothing gives this remoted object an infinite lease, so remoting never collects it
    ''' when a lease expires; it lives until disconnected.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Log.Information("Never Lifetime")

        Return Nothing
    End Function
    Public Sub CloseListen() Implements IWorkerProcessControl.CloseListen
        _worker.CloseListen()
    End Sub

    Public Function GetGenericData() As GenericData Implements IWorkerProcessControl.GetGenericData
        Return _worker.GetGenericData()
    End Function

    Public Function GetRunTimeSpan() As TimeSpan Implements IWorkerProcessControl.GetRunTimeSpan
        Return _worker.GetRunTimeSpan()
    End Function

    Public Function GetServiceStatus() As ServiceStatus Implements IWorkerProcessControl.GetServiceStatus
        Return _worker.GetServiceStatus()
    End Function

    Public Sub SetGenericData(ByVal data As GenericData) Implements IWorkerProcessControl.SetGenericData
        _worker.SetGenericData(data)
    End Sub

    Public Sub StartListen() Implements IWorkerProcessControl.StartListen
        _worker.StartListen()
    End Sub

    ''' <summary>
    ''' Private, so it can be reached only through an ISetupWorkerControl reference. Each assignment
    ''' replaces the current worker.
    ''' </summary>
    Private WriteOnly Property ISetupWorkerControl_WorkerControl As IWorkerProcessControl Implements ISetupWorkerControl.WorkerControl
        Set(ByVal value As IWorkerProcessControl)
            _worker = value
        End Set
    End Property

    Public Sub ChangePassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal confirmPassword As String) Implements IWorkerProcessControl.ChangePassword
        _worker.ChangePassword(oldPassword, newPassword, confirmPassword)
    End Sub
End Class
