Imports System.Web.Security

''' <summary>
''' Mono's System.Web takes the machine key from the running program's own .config, so the tests
''' make the site's forms ticket in this program, whose App.config holds the site's key.
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        AppDomain.CurrentDomain.SetData(".appVPath", "/")
        AppDomain.CurrentDomain.SetData(".appPath", AppDomain.CurrentDomain.BaseDirectory)
        Console.Write(FormsAuthentication.Encrypt(New FormsAuthenticationTicket(1, args(0), Now, Now.AddHours(1), False, "")))
    End Sub
End Module
