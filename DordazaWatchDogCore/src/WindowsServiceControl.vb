' Starts or stops an installed Windows service by name. Each function scans the service list, acts
' on the first service whose ServiceName matches, and then waits for Running (120 seconds) or
' Stopped (60 seconds). It returns True only when that wait succeeds. A failure is logged and
' returns False, and so does a name with no match.
Imports System.ServiceProcess
Imports Dordaza.Sip.SystemFrameworks
Public Class WindowsServiceControl

    Public Function StartWindowsService(ByVal serviceName As String) As Boolean
        Dim services As ServiceController() = ServiceProcess.ServiceController.GetServices()
        Dim result As Boolean = False
        For Each sc As ServiceController In services
            If sc.ServiceName = serviceName Then
                Try
                    sc.Start()
                    ' WaitForStatus throws System.ServiceProcess.TimeoutException when the wait
                    ' runs out; the catch logs it and result stays False.
                    sc.WaitForStatus(ServiceControllerStatus.Running, TimeSpan.FromSeconds(120))
                    result = True
                Catch ex As Exception
                    Log.WriteException(ex)
                End Try
                Exit For
            End If
        Next
        Return result
    End Function

    ''' <summary>
    ''' 停止系统服务
    ''' </summary>
    ''' <param name="serviceName">服务名称</param>
    ''' <returns>成功停止返回True</returns>
    Public Function StopWindowsService(ByVal serviceName As String) As Boolean
        Dim services As ServiceController() = ServiceProcess.ServiceController.GetServices()
        Dim result As Boolean = False
        For Each sc As ServiceController In services
            If sc.ServiceName = serviceName Then
                Try
                    sc.Stop()
                    ' The stop gets half the start's wait, so a service still stopping after 60
                    ' seconds is reported as failed.
                    sc.WaitForStatus(ServiceControllerStatus.Stopped, TimeSpan.FromSeconds(60))
                    result = True
                Catch ex As Exception
                    Log.WriteException(ex)
                End Try
                Exit For
            End If
        Next
        Return result
    End Function
End Class
