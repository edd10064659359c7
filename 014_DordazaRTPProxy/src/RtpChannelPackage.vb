Imports System.Net

Public Class RtpChannelPackage
    Public RtpChannel As RtpChannel
    Public Rtcpchannel As RtpChannel
    Public LocalEndPoint As IPEndPoint

    ''' <summary>
    ''' Both channels are reset, RTCP first, before the package goes back into the queue.
    ''' </summary>
    Public Sub Init()
        Rtcpchannel.Init()
        Me.RtpChannel.Init()
    End Sub
End Class
