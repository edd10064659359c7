Imports System.Threading
Imports System.Diagnostics

Public Class BlockingQueue(Of T)
 Private m_queue As New Queue(Of T)
 Private m_waitingConsumers As Integer = 0
 Private _lock As New Object
 ''' <summary>
 ''' Created only when the performance counter category exists. Every use is guarded by _hasCounter,
 ''' so the queue works without it.
 ''' </summary>
 Private _receiveCounters As PerformanceCounter
 Private _hasCounter As Boolean = False
 Private _queueLimit As Integer
 Private _isClose As Boolean = False
 Public Sub New(ByVal counterName As String, ByVal queueLimit As Integer)
  _queueLimit = queueLimit
  Try
   If PerformanceCounterCategory.Exists("Dordaza") Then
    _receiveCounters = New PerformanceCounter("Dordaza", counterName, False)
    _receiveCounters.RawValue = 0
    _receiveCounters.NextSample()
    _hasCounter = True
   End If
  Catch ex As Exception
   SystemFrameworks.Log.LogError(ex)
  End Try
 End Sub

 Public ReadOnly Property Count() As Integer
  Get
   SyncLock _lock
    Return m_queue.Count
   End SyncLock
  End Get
 End Property
 Public Sub Clear()
  SyncLock _lock
   m_queue.Clear()
  End SyncLock
 End Sub
 Public Function Contains(ByVal item As T) As Boolean
  SyncLock _lock
   Return m_queue.Contains(item)
  End SyncLock
 End Function
 Public Sub Enqueue(ByVal item As T)
  SyncLock _lock
   ' When the queue already holds _queueLimit items, the new item is dropped without notice. With
   ' a limit of zero nothing is ever stored.
   If m_queue.Count >= _queueLimit Then Return
   m_queue.Enqueue(item)
   If _hasCounter Then _receiveCounters.Increment()
   ' Wakes one consumer, and only when one is blocked in Dequeue. Each waiting consumer counts
   ' itself in m_waitingConsumers around Monitor.Wait.
   If m_waitingConsumers > 0 Then Monitor.Pulse(_lock)
  End SyncLock
 End Sub
 Public Function Dequeue() As T
  SyncLock _lock
   If _isClose Then Return Nothing
   ' Loops instead of testing once because a woken consumer may find the queue empty again or
   ' closed. After Close, every caller gets Nothing.
   While m_queue.Count = 0
    m_waitingConsumers += 1
    Try
     Monitor.Wait(_lock)
    Catch ex As Exception
     SystemFrameworks.Log.LogError(ex)
    Finally
     m_waitingConsumers -= 1
    End Try
    If _isClose Then Return Nothing
   End While
   If _hasCounter Then _receiveCounters.Decrement()
   If (m_queue.Count > 0) Then
    Return m_queue.Dequeue
   Else
    Return Nothing
   End If
  End SyncLock
 End Function
 ''' <summary>
 ''' Throws the Queue exception when the queue is empty, because it does not wait the way Dequeue
 ''' does.
 ''' </summary>
 Public Function Peek() As T
  SyncLock _lock
   Return m_queue.Peek
  End SyncLock
 End Function
 Public Sub Close()
  SyncLock _lock
   _isClose = True
  End SyncLock
  SyncLock _lock
   Monitor.PulseAll(_lock)
  End SyncLock
 End Sub
End Class
