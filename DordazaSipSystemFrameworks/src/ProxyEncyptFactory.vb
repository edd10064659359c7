Imports System.Configuration
Imports System.IO
Public Class ProxyEncyptFactory
 Private Shared _SipMessageEncrypt As ProxyEncrypt
 Private Shared _SipMediaEncrypt As ProxyEncrypt
 ''' <summary>
 ''' Runs once before first use. A missing AppSettings entry yields Nothing, which ProxyEncrypt
 ''' turns into an empty key with encryption off.
 ''' </summary>
 Shared Sub New()
  Dim sipMessageKey As String = ""
  Dim rtpMediaKey As String = ""
  Dim RtpMediaWhiteIplistFileName As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MediaWriteIpList.xml")
  Dim SipMessageWhiteIplistFileName As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MessageWriteIpList.xml")
  Dim RtpMediaWhiteIpList As WhiteIpListXml = Nothing
  Dim SipMessageWhiteIpList As WhiteIpListXml = Nothing
  ' The steps run in order. If loading the media list throws, both keys are already read but the
  ' message list stays Nothing. Both instances are still built below from whatever was loaded.
  Try
   sipMessageKey = ConfigurationManager.AppSettings("SipMessageKey")
   rtpMediaKey = ConfigurationManager.AppSettings("RtpMediaKey")
   RtpMediaWhiteIpList = New WhiteIpListXml(RtpMediaWhiteIplistFileName)
   SipMessageWhiteIpList = New WhiteIpListXml(SipMessageWhiteIplistFileName)
  Catch ex As Exception
   Log.LogError(ex)
  End Try
  _SipMessageEncrypt = New ProxyEncrypt(sipMessageKey, SipMessageWhiteIpList)
  _SipMediaEncrypt = New ProxyEncrypt(rtpMediaKey, RtpMediaWhiteIpList)
 End Sub
 ''' <summary>
 ''' Each getter returns one shared instance to every caller.
 ''' </summary>
 Public Shared Function GetSipMessageEncryptInstance() As ProxyEncrypt
  Return _SipMessageEncrypt
 End Function
 Public Shared Function GetSipMediaEncryptInstance() As ProxyEncrypt
  Return _SipMediaEncrypt
 End Function
End Class
