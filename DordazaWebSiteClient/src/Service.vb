' Reports whether the worker process is reachable. IsAvailable asks that process for its service
' status, ignores the answer, and returns True only when the call does not throw. A socket error
' or any other exception is logged and gives False.
Imports Dordaza.Sip.Common
Imports Dordaza.Sip.SystemFrameworks

''' <summary>
''' 服务配置，可通过接口获取当前系统状态
''' </summary>
''' <remarks></remarks>
Public Class Service
    Public Shared Function IsAvailable() As Boolean
        Dim available As Boolean = False
        Dim processControl As IWorkerProcessControl = WorkerProcessFactory.GetInstance()
        Try
            processControl.GetServiceStatus()
            available = True
        Catch exp As Net.Sockets.SocketException
            Log.LogError(exp)
        Catch exp As Exception
            Log.LogError(exp)
        End Try
        Return available
    End Function
End Class
