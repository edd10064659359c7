Imports Dordaza.Sip.Common
Imports Dordaza.Sip.SystemFrameworks

''' <summary>
''' The SIP server's message system, published at RemotingServiceURI + "MessageSystem".
''' </summary>
Public Class MessageSystemFactory
    Public Shared Function GetInstance() As IMessageSystemControl
        Return RemotingServiceFactory.GetInstance(Of IMessageSystemControl)("MessageSystem")
    End Function
End Class
