Imports System

Public Class TimestampCounter
    Private _startDateTime As DateTime
    Private _currentTimeSpan As TimeSpan
    Private _isStart As Boolean = False
    Private _currentDateTime As DateTime

    ''' <summary>
    ''' The first call starts the clock and returns 0. Later calls return elapsed milliseconds:
    ''' 1.5 s later gives 1500. After about 49.7 days, the UInteger conversion throws
    ''' OverflowException.
    ''' </summary>
    Public Function GetElapsedMilliseconds() As UInteger
        If Not Me._isStart Then
            Me._startDateTime = Date.UtcNow
            Me._isStart = True
        End If
        Me._currentDateTime = Date.UtcNow
        Me._currentTimeSpan = Me._currentDateTime.Subtract(Me._startDateTime)
        Return CType(_currentTimeSpan.TotalMilliseconds, UInteger)
    End Function

End Class
