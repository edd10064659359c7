Imports System.Xml.Serialization
Imports System.IO

Public Class Serialize(Of T)
 Private _serializer As XmlSerializer
 Public Sub New()
  _serializer = New XmlSerializer(GetType(T))
 End Sub
 Public Function Serialize(ByVal obj As T) As String
  Dim result As String = Nothing
  Try
   Dim ms As New MemoryStream()
   ' The whole stream buffer is then read back as UTF-8 text.
   _serializer.Serialize(ms, obj)
   ms.Seek(0, SeekOrigin.Begin)
   result = System.Text.Encoding.UTF8.GetString(ms.ToArray())
  Catch ex As Exception
   ' Any failure is logged, and Nothing is returned instead of an exception.
   SystemFrameworks.Log.LogError(ex)
  End Try
  Return result
 End Function
 Public Function Deserialize(ByVal str As String) As T
  Dim result As T = Nothing
  Try
   Dim ms As New MemoryStream(System.Text.Encoding.UTF8.GetBytes(str))
   result = CType(_serializer.Deserialize(ms), T)
  Catch ex As Exception
   ' A failed parse is logged and returns the default value of T.
   SystemFrameworks.Log.LogError(ex)
  End Try
  Return result
 End Function
End Class
