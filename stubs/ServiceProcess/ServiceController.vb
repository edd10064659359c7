' Stand-in for the Windows service control manager: System.ServiceProcess.ServiceController with
' only the members WindowsServiceControl calls, for the non-Windows build. The services are the
' lines "name = command" of services.txt beside the program; Start runs the command with /bin/sh
' in that folder, Stop ends the process, and the status follows the process.
Imports System.IO

''' <summary>
''' Only Stopped and Running exist here; the real enum also has pending and paused states.
''' </summary>
Public Enum ServiceControllerStatus
    Stopped = 1
    Running = 4
End Enum

Public Class ServiceController
    Private Shared _processes As New Dictionary(Of String, Process)
    Private _serviceName As String
    Private _command As String

    Private Sub New(ByVal serviceName As String, ByVal command As String)
        _serviceName = serviceName
        _command = command
    End Sub

    Public Shared Function GetServices() As ServiceController()
        Dim ret As New List(Of ServiceController)
        Dim table As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "services.txt")
        If File.Exists(table) Then
            For Each line As String In File.ReadAllLines(table)
                Dim split As Integer = line.IndexOf("="c)
                If split > 0 Then ret.Add(New ServiceController(line.Substring(0, split).Trim(), line.Substring(split + 1).Trim()))
            Next
        End If
        Return ret.ToArray()
    End Function

    Public ReadOnly Property ServiceName() As String
        Get
            Return _serviceName
        End Get
    End Property

    ''' <summary>
    ''' Private in this stub, while the real Status property is public.
    ''' </summary>
    Private ReadOnly Property Status() As ServiceControllerStatus
        Get
            SyncLock _processes
                If _processes.ContainsKey(_serviceName) AndAlso Not _processes(_serviceName).HasExited Then Return ServiceControllerStatus.Running
                Return ServiceControllerStatus.Stopped
            End SyncLock
        End Get
    End Property

    Public Sub Start()
        SyncLock _processes
            If Status = ServiceControllerStatus.Running Then Throw New InvalidOperationException("Service " & _serviceName & " is already running.")
            Dim info As New ProcessStartInfo("/bin/sh", "-c """ & _command.Replace("""", "\""") & """")
            info.UseShellExecute = False
            info.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory
            _processes(_serviceName) = Process.Start(info)
        End SyncLock
    End Sub

    Public Sub [Stop]()
        SyncLock _processes
            If Status <> ServiceControllerStatus.Running Then Throw New InvalidOperationException("Service " & _serviceName & " is not running.")
            _processes(_serviceName).Kill()
        End SyncLock
    End Sub

    Public Sub WaitForStatus(ByVal desiredStatus As ServiceControllerStatus, ByVal timeout As TimeSpan)
        Dim limit As Date = Now.Add(timeout)
        Do While Status <> desiredStatus
            ' Throws System.TimeoutException, unlike the real class, which throws
            ' System.ServiceProcess.TimeoutException.
            If Now > limit Then Throw New TimeoutException("Service " & _serviceName & " did not reach " & desiredStatus.ToString() & ".")
            Threading.Thread.Sleep(100)
        Loop
    End Sub
End Class
