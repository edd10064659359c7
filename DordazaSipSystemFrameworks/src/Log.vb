' Shared wrapper that sends all program logging through one My.Application.Log instance, whose
' file writer is set to auto-flush before any member runs. The error overloads build text from a
' message, an exception or both, and exceptions are rendered by FormatException. The Information
' overloads apply String.Format and pass the result to the single-string overload. Each call ends
' in WriteEntry or WriteException on the shared log.
Imports System.Text

Public Class Log
    ' My.Application is per thread; one instance keeps every thread on one log file.
    Private Shared ReadOnly _log As Logging.Log = My.Application.Log

    Shared Sub New()
        ' Under Mono the file log is not flushed when the program ends.
        _log.DefaultFileLogWriter.AutoFlush = True
    End Sub

    ''' <summary>
    ''' Builds an optional caller-context line, then the exception message and stack trace,
    ''' separated by CRLF; inner exceptions are not included.
    ''' </summary>
    Private Shared Function FormatException(ByVal ex As Exception, Optional ByVal catchInfo As String = "") As String
        Dim sb As StringBuilder = New StringBuilder()

        ' Len returns 0 for both Nothing and an empty string, so either one skips the context
        ' line.
        If Len(catchInfo) <> 0 Then
            sb.Append(catchInfo).Append(vbCrLf)
        End If

        Return sb.Append(ex.Message).Append(vbCrLf).Append(ex.StackTrace).ToString()
    End Function

    Public Shared Sub LogError(ByVal message As String)
        _log.WriteEntry(message, TraceEventType.Error)

    End Sub

    Public Shared Sub LogError(ByVal message As String, ByVal ex As Exception)
        ' The message and the formatted exception are joined by one space, so the exception text
        ' starts on the message's line.
        _log.WriteEntry(message + " " + FormatException(ex), TraceEventType.Error)
    End Sub

    Public Shared Sub LogError(ByVal ex As Exception)
        _log.WriteEntry(FormatException(ex), TraceEventType.Error)
    End Sub

    Public Shared Sub WriteEntry(ByVal message As String, ByVal type As TraceEventType)
        _log.WriteEntry(message, type)
    End Sub

    Public Shared Sub WriteEntry(ByVal message As String, ByVal type As TraceEventType, ByVal id As Integer)
        _log.WriteEntry(message, type, id)
    End Sub

    Public Shared Sub WriteException(ByVal ex As Exception)
        _log.WriteException(ex)
    End Sub

    Public Overloads Shared Sub Information(ByVal message As String)
        _log.WriteEntry(message, TraceEventType.Information)
    End Sub

    Public Overloads Shared Sub Information(ByVal format As String, ByVal arg0 As Object)
        Information(String.Format(format, arg0))
    End Sub

    Public Overloads Shared Sub Information(ByVal format As String, ByVal arg0 As Object, ByVal arg1 As Object)
        Information(String.Format(format, arg0, arg1))
    End Sub

    Public Overloads Shared Sub Information(ByVal format As String, ByVal arg0 As Object, ByVal arg1 As Object, ByVal arg2 As Object)
        Information(String.Format(format, arg0, arg1, arg2))
    End Sub
End Class
