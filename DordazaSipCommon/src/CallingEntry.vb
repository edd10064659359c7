''' <summary>
''' Serializable description of one end of a call: its calling type, domain id, public id, private
''' id, optional user info, remote endpoint and NAT flag. Everything except RemoteEP and IsNAT is
''' fixed by the constructor and read-only afterwards. CallingService reads CallingType and PublicId
''' from the caller and called entries of a CallingSession to classify the call.
''' </summary>
<System.Serializable()> _
Public Class CallingEntry

    Private _CallingType As CallingType
    Private _PrivateId As Identify
    Private _DomainId As Integer
    Private _PublicId As String
    Private _userInfo As UserInfo

    Public Property RemoteEP() As System.Net.IPEndPoint
        Get
            Return _remoteEP
        End Get
        Set(ByVal value As System.Net.IPEndPoint)
            _remoteEP = value
        End Set
    End Property
    Private _remoteEP As System.Net.IPEndPoint
    ''' <summary>
    ''' Returns Identify.Empty when no UserInfo was supplied, as with the five-argument constructor.
    ''' Readers then get a value without having to check UserInfo for Nothing first.
    ''' </summary>
    ReadOnly Property UserGroupId() As Identify
        Get
            If _userInfo Is Nothing Then
                Return Identify.Empty
            End If
            Return _userInfo.UserGroupId
        End Get
    End Property
    ReadOnly Property CallingType() As CallingType
        Get
            Return _CallingType
        End Get
    End Property

    ReadOnly Property DomainId() As Integer
        Get
            Return _DomainId
        End Get
    End Property
    ReadOnly Property PrivateId() As Identify
        Get
            Return _PrivateId
        End Get
    End Property
    ReadOnly Property PublicId() As String
        Get
            Return _PublicId
        End Get
    End Property

    ReadOnly Property UserInfo() As UserInfo
        Get
            Return _userInfo
        End Get
    End Property


    ''' <summary>
    ''' Passes Nothing as the user, so UserInfo stays Nothing for entries built this way.
    ''' </summary>
    Public Sub New(ByVal callingType As CallingType, ByVal domainId As Integer, ByVal publicId As String, ByVal privateId As Identify, ByVal IsNat As Boolean)
        Me.New(callingType, domainId, publicId, privateId, IsNat, Nothing)
    End Sub

    Public Sub New(ByVal callingType As CallingType, ByVal domainId As Integer, ByVal publicId As String, ByVal privateId As Identify, ByVal isNat As Boolean, ByVal user As UserInfo)
        _CallingType = callingType
        _PublicId = publicId
        _PrivateId = privateId
        _DomainId = domainId
        _userInfo = user
        _isNAT = isNat
    End Sub

    ''' <summary>
    ''' The False default never survives construction, because both constructors overwrite it with
    ''' their isNat argument.
    ''' </summary>
    Dim _isNAT As Boolean = False
    Public Property IsNAT() As Boolean
        Get
            Return _isNAT
        End Get
        Set(ByVal value As Boolean)
            _isNAT = value
        End Set
    End Property
End Class
