''' <summary>
''' Serializable pair of a public IP string and a port, returned as an array by UpdateRtpSession.
''' The second constructor stores both values as given, and the parameterless one leaves PublicIP as
''' Nothing and Port as 0.
''' </summary>
<Serializable()> _
Public Class MirrorMediaData

    Public Sub New()

    End Sub

    Public Sub New(ByVal publicIP As String, ByVal port As Integer)
        Me.PublicIP = publicIP
        Me.Port = port
    End Sub

    Private _PublicIP As String
    Public Property PublicIP() As String
        Get
            Return _PublicIP
        End Get
        Set(ByVal value As String)
            _PublicIP = value
        End Set
    End Property


    Private _Port As Integer
    Public Property Port() As Integer
        Get
            Return _Port
        End Get
        Set(ByVal value As Integer)
            _Port = value
        End Set
    End Property

End Class
