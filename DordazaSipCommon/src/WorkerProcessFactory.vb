''' <summary>
''' Each GetInstance call returns a new WorkerProcessControl that has no worker attached.
''' </summary>
Public Class WorkerProcessFactory

    Public Shared Function GetInstance() As WorkerProcessControl
        Return New WorkerProcessControl
    End Function
End Class
