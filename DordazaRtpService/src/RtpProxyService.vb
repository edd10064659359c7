' Publishes an RtpProxySystem wrapping a new RtpProxyServer over .NET Remoting under the URI
' "RtpProxySystem". Start reads channel setup from the application config file, creates a Store
' folder in the current directory, then marshals the object. Stop removes every registered channel
' and disconnects that object, so Start must run first.
Imports Dordaza.RTP.Common
Imports Dordaza.RTP.Proxy
Imports System.Runtime.Remoting.Channels
Imports Dordaza.Sip.SystemFrameworks

Public Class RtpProxyService
    Implements IWindowsService
    Private _rtpProxySystem As RtpProxySystem
    Private _objRef As Runtime.Remoting.ObjRef

    Public Sub Start() Implements IWindowsService.Start
        Log.Information("RipProxyHost started")
        ' Config errors are only logged, so Start still goes on to marshal the object.
        Try
            Runtime.Remoting.RemotingConfiguration.Configure(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, False)
        Catch ex As Exception
            Log.LogError(ex)
        End Try
        IO.Directory.CreateDirectory("Store")
        _rtpProxySystem = New RtpProxySystem(New RtpProxyServer)
        _objRef = Runtime.Remoting.RemotingServices.Marshal(_rtpProxySystem, "RtpProxySystem")
    End Sub

    Public Sub [Stop]() Implements IWindowsService.Stop
        Dim c As Runtime.Remoting.Channels.IChannel
        ' Each channel is removed in its own Try, so one failure doesn't stop the rest.
        For Each c In ChannelServices.RegisteredChannels
            Try
                ChannelServices.UnregisterChannel(c)
            Catch e As Exception
                Log.LogError(e)
            End Try
        Next
        Runtime.Remoting.RemotingServices.Unmarshal(_objRef)
        Runtime.Remoting.RemotingServices.Disconnect(_rtpProxySystem)
        Log.Information("SipProxyHost stoped")
    End Sub

    Public Sub Init() Implements IWindowsService.Init

    End Sub
End Class
