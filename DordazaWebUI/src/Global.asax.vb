Imports System.Runtime.Remoting

''' <summary>
''' Applies the Remoting client registrations of web.config at start, so the SIP server's objects
''' created with New become proxies to it.
''' </summary>
Public Class Global_asax
    Inherits System.Web.HttpApplication

    Protected Sub Application_Start(ByVal sender As Object, ByVal e As EventArgs)
        RemotingConfiguration.Configure(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, False)
    End Sub
End Class
