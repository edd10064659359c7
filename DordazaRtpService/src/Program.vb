''' <summary>
''' Console host of RtpProxyService: runs the service until end of standard input or Ctrl+C.
''' </summary>
Module Program
    Sub Main()
        Dim service As New RtpProxyService()
        service.Init()
        service.Start()
        AddHandler Console.CancelKeyPress, Sub(sender, e) service.Stop()
        Console.In.ReadToEnd()
        service.Stop()
    End Sub
End Module
