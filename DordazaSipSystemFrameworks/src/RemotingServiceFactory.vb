Imports System.Configuration

Public Class RemotingServiceFactory
 Public Shared Function GetInstance(Of T)(ByVal serviceName As String) As T
  ' The service name is appended directly to the configured base URI, so the base must end with
  ' any separator the path needs.
  Dim servicePath As String = ConfigurationManager.AppSettings("RemotingServiceURI") & serviceName
  Return CType(Activator.GetObject(GetType(T), servicePath), T)
 End Function
End Class
