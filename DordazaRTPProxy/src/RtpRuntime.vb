' Holds process-wide media settings, read once from app settings when the class is first used: the
' public IP used for channels and endpoints, and the port range. PublicIP can be replaced later;
' the range is read-only.
Imports System
Imports System.Net
Imports System.Configuration
Imports Dordaza.Sip.SystemFrameworks

Public Class RtpRuntime
    Private Shared _publicIp As IPAddress = Nothing
    Private Shared _maxPort As Integer
    Private Shared _minPort As Integer

    Shared Sub New()
        Dim useDefaultSipProxyPublicIP As Boolean = False
        Try
            Dim config As String = ConfigurationManager.AppSettings("RtpProxyUseDefaultSipProxyPublicIP")
            Log.Information("RtpProxyUseDefaultSipProxyPublicIP=" & config)
            useDefaultSipProxyPublicIP = Boolean.Parse(config)
            Log.Information("IsUseDefaultSipProxyPublicIP=" & useDefaultSipProxyPublicIP)


        Catch ex As Exception
            Log.LogError(ex)

        End Try


        Dim publicIp As String = ConfigurationManager.AppSettings("RtpProxyPublicIP")
        Log.Information("RTPServerPublicIP=" & publicIp)
        ' A missing or malformed RtpProxyPublicIP makes IPAddress.Parse throw inside the type
        ' initializer, so every later use of RtpRuntime fails with TypeInitializationException.
        _publicIp = IPAddress.Parse(publicIp)

        ' A missing key converts to 0, because CType of a Nothing string gives 0; a non-numeric
        ' value throws in the same way as the IP parse.
        _maxPort = CType(ConfigurationManager.AppSettings("RtpProxyMaxPort"), Integer)
        _minPort = CType(ConfigurationManager.AppSettings("RtpProxyMinPort"), Integer)
        Log.Information("_maxPort=" & _maxPort)
        Log.Information("_minPort=" & _minPort)
    End Sub

    Public Shared Property PublicIP() As IPAddress
        Get
            Return _publicIp
        End Get
        Set(ByVal value As IPAddress)
            _publicIp = value
        End Set
    End Property


    Public Shared ReadOnly Property MaxPort() As Integer
        Get
            Return _maxPort
        End Get
    End Property

    Public Shared ReadOnly Property MinPort() As Integer
        Get
            Return _minPort
        End Get

    End Property
End Class
