' Groups an RTP channel, its RTCP channel, and the RTP local endpoint.
Imports System.Net

Public Class RtpChannelPackage
    Public RtpChannel As RtpChannel
    Public RtcpChannel As RtpChannel
    Public LocalEndPoint As IPEndPoint

    Public Sub Init()
        RtcpChannel.Init()
        Me.RtpChannel.Init()
    End Sub
End Class
