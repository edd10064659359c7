''' <summary>
''' Serializable set of three call permissions: calls inside the SIP domain, local PSTN calls and
''' international PSTN calls. A new instance allows all three, so denying a kind of call means
''' clearing its flag explicitly. Each property only reads or writes its backing field.
''' </summary>
<System.Serializable()> _
Public Class AuthorizationData
    Private _canInDomainSip As Boolean

    Public Sub New()
        _canInDomainSip = True
        _canInternationalPSTN = True
        _canLocalPSTN = True
    End Sub

    Public Property CanInDomainSip() As Boolean
        Get
            Return _canInDomainSip
        End Get
        Set(ByVal value As Boolean)
            _canInDomainSip = value
        End Set
    End Property

    Public Property CanLocalPSTN() As Boolean
        Get
            Return _canLocalPSTN
        End Get
        Set(ByVal value As Boolean)
            _canLocalPSTN = value
        End Set
    End Property

    Public Property CanInternationalPSTN() As Boolean
        Get
            Return _canInternationalPSTN
        End Get
        Set(ByVal value As Boolean)
            _canInternationalPSTN = value
        End Set
    End Property

    Private _canLocalPSTN As Boolean
    Private _canInternationalPSTN As Boolean

End Class
