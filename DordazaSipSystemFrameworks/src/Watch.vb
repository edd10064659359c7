''' <summary>
''' Records wall-clock start and stop times and reports elapsed seconds based on a three-state
''' status. Start and Stop set the timestamps and status under one shared lock, and TotalSeconds
''' reads them under that same lock, so a reading never mixes a new start with an old stop. Calling
''' Start again restarts timing from the current moment.
''' </summary>
Public Class Watch
    Private _startDateTime, _stopDateTime As DateTime
    Private _state As WatchStatus = WatchStatus.Idle
    Private _lock As New Object

    Public Sub Start()
        SyncLock _lock
            _state = WatchStatus.Start
            _startDateTime = Now
        End SyncLock
    End Sub

    Public Sub [Stop]()
        SyncLock _lock
            _stopDateTime = Now
            _state = WatchStatus.Stop
        End SyncLock
    End Sub

    Public ReadOnly Property StartDateTime() As DateTime
        Get
            SyncLock _lock
                Return _startDateTime
            End SyncLock
        End Get
    End Property

    Public ReadOnly Property StopDateTime() As DateTime
        Get
            SyncLock _lock
                Return _stopDateTime
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' While running, elapsed time is measured up to Now; after Stop it is frozen, e.g. a start at
    ''' 10:00:00 and a stop at 10:00:05 give 5. Before any Start, it returns 0.
    ''' </summary>
    Public ReadOnly Property TotalSeconds() As Double
        Get
            SyncLock _lock
                Select Case _state
                    Case WatchStatus.Idle
                        Return 0

                    Case WatchStatus.Start
                        Return Now.Subtract(_startDateTime).TotalSeconds

                    Case WatchStatus.Stop
                        Return _stopDateTime.Subtract(_startDateTime).TotalSeconds

                End Select
            End SyncLock
        End Get
    End Property
End Class

Public Enum WatchStatus
    Idle
    Start
    [Stop]
End Enum
