Imports System.Net

Public Class ProxyEncrypt
 Private _IsEncrypt As Boolean
 Public ReadOnly Property IsEncrypt() As Boolean
  Get
   Return _IsEncrypt
  End Get
 End Property

 Dim _key As String
 Dim _IpWhiteList As WhiteIpList
 Dim _encrypt As XorEncrypt
 Sub New(ByVal key As String,
  ByVal whiteIpList As WhiteIpList)
  _key = key
  _IpWhiteList = whiteIpList
  ' A Nothing key is treated as empty. An empty key leaves IsEncrypt False and _encrypt unset, so
  ' Encrypt and Decrypt rely on IsEncrypt being True.
  If _key Is Nothing Then _key = ""
  If _key.Length > 0 Then
   _IsEncrypt = True
   _encrypt = New XorEncrypt(_key)
  End If
 End Sub

 Public Function InNotEncryptRegion(ByVal ep As IPEndPoint) As Boolean
  ' With no list or an empty list the result is False, so every endpoint falls in the encrypted
  ' region. Otherwise only the address is matched and the port is ignored.
  If _IpWhiteList Is Nothing Then Return False
  If _IpWhiteList.Count = 0 Then Return False
  Return _IpWhiteList.Match(ep.Address)
 End Function

 Public Function Encrypt(ByVal buf As Byte()) As Byte()
  Return _encrypt.Encrypt(buf)
 End Function
 Public Function Decrypt(ByVal buf As Byte()) As Byte()
  Return _encrypt.Decrypt(buf)
 End Function


 ''' <summary>
 ''' List errors are logged, not raised.
 ''' </summary>
 Public Sub Add(ByVal ip As IPAddress)
  Try
   _IpWhiteList.Add(ip)
  Catch ex As Exception
   Log.LogError(ex)
  End Try
 End Sub

 Public Sub Remove(ByVal ip As IPAddress)
  Try
   _IpWhiteList.Remove(ip)
  Catch ex As Exception
   Log.LogError(ex)
  End Try
 End Sub
End Class
