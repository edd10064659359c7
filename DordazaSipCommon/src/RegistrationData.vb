''' <summary>
''' Serializable record of one registration: user, device type, address, contact, NAT and dynamic
''' flags, transport and remote endpoint. Expiry is stored only as an absolute ExpiresTime. Expires
''' converts to and from the seconds remaining on the local clock, and IsExpires reads Expires.
''' SipProtocolType is a view over the integer SipProtocolTypeValue, and RemoteEP builds an
''' IPEndPoint on each read.
''' </summary>
<Serializable()> _
Public Class RegistrationData

    Private _Id As Identify
    Public Property Id As Identify
        Get
            Return _Id
        End Get
        Set(value As Identify)
            _Id = value
        End Set
    End Property


    Public Sub New()

    End Sub
    ''' <summary>
    ''' Sets only five fields. Contact, the flags, transport, endpoint and ExpiresTime keep their
    ''' defaults, so such an entry reads as already expired.
    ''' </summary>
    Public Sub New(ByVal id As Identify, ByVal userName As String, ByVal clientDevice As String, ByVal address As String, ByVal registerTime As Date)
        Me.Id = id
        Me.UserName = userName
        Me.ClientDeviceType = clientDevice
        Me.Address = address
        Me.RegisterTime = registerTime

    End Sub

    Private _ClientDeviceType As String
    Public Property ClientDeviceType() As String
        Get
            Return _ClientDeviceType
        End Get
        Set(ByVal value As String)
            _ClientDeviceType = value
        End Set
    End Property

    Private _UserName As String
    Public Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal value As String)
            _UserName = value
        End Set
    End Property


    Private _Address As String
    Public Property Address() As String
        Get
            Return _Address
        End Get
        Set(ByVal value As String)
            _Address = value
        End Set
    End Property


    Private _RegisterTime As Date
    Public Property RegisterTime() As Date
        Get
            Return _RegisterTime
        End Get
        Set(ByVal value As Date)
            _RegisterTime = value
        End Set
    End Property


    Private _Contact As String
    Public Property Contact() As String
        Get
            Return _Contact
        End Get
        Set(ByVal value As String)
            _Contact = value
        End Set
    End Property

    Public Property Expires() As Int64
        Get
            ' Seconds left from Now to ExpiresTime. Because CLng rounds to nearest, 90.4 s ahead
            ' returns 90 and 90.6 s returns 91. A past time gives a negative span and returns 0.
            Dim span As TimeSpan = ExpiresTime.Subtract(Now)
            If span.TotalSeconds > 0 Then
                Return CLng(span.TotalSeconds)
            End If
            Return 0
        End Get
        Set(ByVal value As Int64)
            ' Stores an absolute time, Now plus value seconds. A value of 3600 means an hour from
            ' now, and 0 or a negative number makes the entry read as expired at once.
            ExpiresTime = Date.Now.AddSeconds(value)
        End Set
    End Property

    Private _Expires As Int64

    Private _IsDynamic As Boolean
    Public Property IsDynamic() As Boolean
        Get
            Return _IsDynamic
        End Get
        Set(ByVal value As Boolean)
            _IsDynamic = value
        End Set
    End Property


    Private _IsNat As Boolean
    Public Property IsNat() As Boolean
        Get
            Return _IsNat
        End Get
        Set(ByVal value As Boolean)
            _IsNat = value
        End Set
    End Property


    Private _SipProtocolTypeValue As Integer
    Public Property SipProtocolTypeValue() As Integer
        Get
            Return _SipProtocolTypeValue
        End Get
        Set(ByVal value As Integer)
            _SipProtocolTypeValue = value
        End Set
    End Property
    Public Property SipProtocolType() As SipProtocolType
        Get
            ' Values 0, 1 and 2 map to UDP, TCP and TLS. Any other stored number falls through,
            ' and the getter returns the enum's zero default.
            Select Case Me.SipProtocolTypeValue
                Case 0
                    Return SipProtocolType.UDP
                Case 1
                    Return SipProtocolType.TCP
                Case 2
                    Return SipProtocolType.TLS
            End Select
        End Get
        Set(ByVal value As SipProtocolType)
            ' Stores the enum's numeric value, which the getter above reads back through the 0–2
            ' mapping.
            Me.SipProtocolTypeValue = value
        End Set
    End Property


    Private _RemoteIPAddress As String
    Public Property RemoteIPAddress() As String
        Get
            Return _RemoteIPAddress
        End Get
        Set(ByVal value As String)
            _RemoteIPAddress = value
        End Set
    End Property

    Private _RemotePort As Int32
    Public Property RemotePort() As Int32
        Get
            Return _RemotePort
        End Get
        Set(ByVal value As Int32)
            _RemotePort = value
        End Set
    End Property

    Private _ExpiresTime As Date
    Public Property ExpiresTime() As Date
        Get
            Return _ExpiresTime
        End Get
        Set(ByVal value As Date)
            _ExpiresTime = value
        End Set
    End Property

    Public ReadOnly Property RemoteEP() As System.Net.IPEndPoint
        Get
            ' Parsed on each read. A Nothing address throws ArgumentNullException, an unparsable
            ' one throws FormatException, and a port outside 0–65535 throws
            ' ArgumentOutOfRangeException.
            Return New System.Net.IPEndPoint(System.Net.IPAddress.Parse(Me.RemoteIPAddress), Me.RemotePort)
        End Get
    End Property

    Public ReadOnly Property IsExpires() As Boolean
        Get
            ' True once Expires has reached 0, that is, when ExpiresTime is now or earlier; an
            ' ExpiresTime left at Date.MinValue always reads as expired. IIf evaluates both
            ' branches and returns an Object, which is converted back to Boolean here.
            Return IIf(Me.Expires > 0, False, True)
        End Get
    End Property
End Class
