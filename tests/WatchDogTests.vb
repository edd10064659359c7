Imports System.IO
Imports System.Threading
Imports Dordaza.WatchDog.Core
Imports Dordaza.WatchDog.Service
Imports Xunit

''' <summary>
''' WatchDogService driven by custom commands as its host passes them, watching TestSipServer of
''' services.txt (a process that appends its id to watched.pids) with a 1 s starvation timeout.
''' </summary>
Public Class WatchDogTests
    ''' <summary>
    ''' The watched process appends one line to watched.pids each time it starts, so the line count
    ''' counts starts and the last line is the newest process id.
    ''' </summary>
    Private Shared ReadOnly PidFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "watched.pids")

    Private Shared Function Pids() As String()
        If Not File.Exists(PidFile) Then Return New String() {}
        Return File.ReadAllLines(PidFile)
    End Function

    ''' <summary>
    ''' Polls every 200 ms until the file has at least count lines or 15 s pass; on timeout it
    ''' returns quietly and leaves the failure to the asserts that follow.
    ''' </summary>
    Private Shared Sub WaitForPids(ByVal count As Integer)
        Dim limit As Date = Now.AddSeconds(15)
        Do While Pids().Length < count AndAlso Now < limit
            Thread.Sleep(200)
        Loop
    End Sub

    Private Shared Function StartedService() As WatchDogService
        Dim control As New WindowsServiceControl()
        ' Stopping first and counting after the stop means the start below adds exactly one line,
        ' so the watchdog begins only once the fresh process has written its id.
        control.StopWindowsService("TestSipServer")
        Dim count As Integer = Pids().Length
        Assert.True(control.StartWindowsService("TestSipServer"))
        WaitForPids(count + 1)
        Dim service As New WatchDogService()
        service.Init()
        service.Start()
        Return service
    End Function

    <Fact>
    Public Sub StarvedWatchDogRestartsTheWatchedService()
        Dim service As WatchDogService = StartedService()
        Dim before As String() = Pids()
        service.CustomCommand(150)
        WaitForPids(before.Length + 1)
        service.Stop()

        Dim after As String() = Pids()
        Assert.Equal(before.Length + 1, after.Length)
        Assert.NotEqual(before.Last(), after.Last())
        ' The old id must no longer belong to a running process, so the restart replaced the old
        ' process instead of adding a second one.
        Assert.DoesNotContain(CInt(before.Last()), Process.GetProcesses().Select(Function(p) p.Id))
        Call New WindowsServiceControl().StopWindowsService("TestSipServer")
    End Sub

    <Fact>
    Public Sub FedOrStoppedWatchDogLeavesTheServiceRunning()
        Dim service As WatchDogService = StartedService()
        Dim before As Integer = Pids().Length
        service.CustomCommand(150)
        ' Twenty repeats 300 ms apart span about 6 s with every gap under the 1 s timeout, and the
        ' pid count must not grow.
        For i As Integer = 1 To 20
            service.CustomCommand(160)
            Thread.Sleep(300)
        Next
        service.CustomCommand(180)
        Assert.Equal(before, Pids().Length)

        service.CustomCommand(170)
        service.CustomCommand(999)
        ' Six seconds is six times the timeout, long enough for any restart to show in the count.
        Thread.Sleep(6000)
        Assert.Equal(before, Pids().Length)
        service.Stop()
        Assert.True(New WindowsServiceControl().StopWindowsService("TestSipServer"))
    End Sub
End Class
