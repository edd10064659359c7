Imports System.IO
Imports System.Net.Sockets
Imports System.Runtime.Remoting

''' <summary>
''' The SIP server stand-in started in a folder of its own on tests/data/SipServerData.xml, and this
''' process made a Remoting client of it with the site's web.config, as the site is.
''' </summary>
Public Class SipServerFixture
    Implements IDisposable

    Private Shared _configured As Boolean
    Private _server As Process

    Public Shared Sub ConfigureClient()
        If Not _configured Then
            RemotingConfiguration.Configure(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SiteWeb.config"), False)
            _configured = True
        End If
    End Sub

    Public Sub New()
        ConfigureClient()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "sipserver-" & Guid.NewGuid().ToString("N"))).FullName
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SipServerData.xml"), Path.Combine(folder, "SipServerData.xml"))
        Dim exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "stubs", "SipServer", "bin", "Debug", "SipServer.exe"))
        Dim info As New ProcessStartInfo("mono", """" & exe & """")
        info.UseShellExecute = False
        info.RedirectStandardInput = True
        info.RedirectStandardOutput = True
        info.WorkingDirectory = folder
        _server = Process.Start(info)
        _server.StandardOutput.ReadLine()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _server.StandardInput.Close()
        _server.WaitForExit(10000)
    End Sub
End Class
