''' <summary>
''' Serializable exception type that carries only a message string.
''' </summary>
<Serializable()> _
Public Class CustomRemotingException
    Inherits Exception

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
