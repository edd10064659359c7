Imports System.Threading
Public Class BlockingBoundedQueue(Of T)
 Private m_queue As New Queue(Of T)
 Private m_mutex As New Mutex()
 ''' <summary>
 ''' Counts free slots and starts at capacity. Enqueue takes a slot and Dequeue gives it back, so
 ''' with capacity 2 a third Enqueue blocks until a Dequeue runs.
 ''' </summary>
 Private m_producerSemaphore As Semaphore
 ''' <summary>
 ''' Counts stored items and starts at zero, so Dequeue blocks until an Enqueue releases it.
 ''' </summary>
 Private m_consumerSemaphore As Semaphore
 Public Sub New(ByVal capacity As Integer)
  m_producerSemaphore = New Semaphore(capacity, capacity)
  m_consumerSemaphore = New Semaphore(0, capacity)
 End Sub
 Public Sub Enqueue(ByVal item As T)
  ' The slot is claimed before the mutex is taken, so a producer waiting for space does not hold
  ' the mutex that consumers need.
  m_producerSemaphore.WaitOne()
  m_mutex.WaitOne()
  Try
   m_queue.Enqueue(item)
  Catch ex As Exception
   SystemFrameworks.Log.LogError(ex)
  Finally
   m_mutex.ReleaseMutex()
  End Try
  m_consumerSemaphore.Release()
 End Sub
 Public Function Dequeue() As T
  Dim item As T = Nothing
  m_consumerSemaphore.WaitOne()
  m_mutex.WaitOne()
  Try
   item = m_queue.Dequeue()
  Catch ex As Exception
   SystemFrameworks.Log.LogError(ex)
  Finally
   m_mutex.ReleaseMutex()
  End Try
  m_producerSemaphore.Release()
  Return item
 End Function
End Class
