''' <summary>
''' Carries only a message. It is marked Serializable so it can be passed in a remoting reply.
''' </summary>
<Serializable()> _
Public Class CustomRemotingException
    Inherits Exception

    ' Simple constructor, just passes a message to base

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
