''' <summary>
''' Serializable set of server settings that WorkerProcessControl's GetGenericData and
''' SetGenericData pass along. Its auto-implemented properties have no validation and default to
''' False, Nothing or 0.
''' </summary>
<Serializable()> _
Public Class GenericData
    Public Property AuthenticationRegister() As Boolean
    Public Property AuthenticationInvite() As Boolean
    Public Property Version() As String
    Public Property domain() As String
    Public Property publicIP() As String
    Public Property port() As Int32
    Public Property t1() As Int32
    Public Property t2() As Int32
    Public Property t4() As Int32
    Public Property maxForward() As Int32
    Public Property serverBanner() As String
    Public Property IsExistExternalIP As Boolean

End Class
