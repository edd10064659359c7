Imports System.Configuration

Public Class RemotingServiceFactory
 Public Shared Function GetInstance(Of T)(ByVal serviceName As String) As T
  Dim service As T = Nothing
  Dim servicePath As String = ConfigurationManager.AppSettings("RemotingServiceURI") & serviceName
  Dim _service As T
  _service = CType(Activator.GetObject(GetType(T), servicePath), T)
  If _service IsNot Nothing Then service = _service
  Return service
 End Function
End Class
