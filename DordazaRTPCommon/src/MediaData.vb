''' <summary>
''' Serializable value object describing one media stream: a type string, a description string, a
''' public IP kept as a plain string rather than a parsed IPAddress, and a port. Because it is
''' Serializable, instances inside a UAClient cross a remoting boundary as copies, not as
''' references.
''' </summary>
<Serializable()> _
Public Class MediaData

    ''' <summary>
    ''' Leaves both strings as Nothing and Port as 0 until the properties are set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Copies the four arguments into the properties unchanged, with no checks, so null strings and
    ''' any integer port are accepted as given.
    ''' </summary>
    Public Sub New(ByVal mediaType As String, ByVal mediaDiscription As String, ByVal publicIp As String, ByVal port As Integer)
        Me.MediaType = mediaType
        Me.MediaDiscription = mediaDiscription
        Me.PublicIP = publicIp
        Me.Port = port
    End Sub


    Private _MediaType As String
    Public Property MediaType() As String
        Get
            Return _MediaType
        End Get
        Set(ByVal value As String)
            _MediaType = value
        End Set
    End Property

    Private _MediaDiscription As String
    Public Property MediaDiscription() As String
        Get
            Return _MediaDiscription
        End Get
        Set(ByVal value As String)
            _MediaDiscription = value
        End Set
    End Property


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
