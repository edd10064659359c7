''' <summary>
''' Wraps a User and exposes its modules as a ModulesCollection. The User's Modules string is
''' deserialized into the collection on first use and is rewritten from the collection each time the
''' User property is read. The other properties read and write the wrapped User directly, and the
''' hash code follows its UserId.
''' </summary>
<Serializable()> _
Public Class UserInfo

    Private _user As User
    ''' <summary>
    ''' Built lazily from _user.Modules; it is Nothing until Modules is first read.
    ''' </summary>
    Private _modules As ModulesCollection

    ''' <summary>
    ''' Per-instance lock that guards only the one-time build of _modules; later changes to the
    ''' collection are not synchronized here.
    ''' </summary>
    Private _lock As New Object
    ''' <summary>
    ''' Shared by all instances, so a single serializer handles the module array of every user.
    ''' </summary>
    Public Shared ser As New SystemFrameworks.Serialize(Of ModulesItem())

    Public Sub New(ByVal user As User)
        _user = user
    End Sub

    Public ReadOnly Property Modules() As ModulesCollection
        Get
            SyncLock _lock
                If _modules Is Nothing Then
                    _modules = New ModulesCollection
                    ' A zero-length string gives an empty collection, while a Nothing Modules
                    ' string would make the Length call throw.
                    If _user.Modules.Length <> 0 Then

                        Dim items() As ModulesItem = ser.Deserialize(_user.Modules)
                        ' If deserialization returns Nothing, the collection is left empty.
                        If items IsNot Nothing Then

                            For Each item As ModulesItem In items
                                _modules.Add(item)
                            Next
                        End If
                    End If
                End If
            End SyncLock
            Return _modules
        End Get
    End Property

    Public Property UserId() As Identify
        Get
            Return _user.UserId
        End Get
        Set(ByVal value As Identify)
            _user.UserId = value
        End Set
    End Property

    Public Property AddressOfRecord() As String
        Get
            Return _user.AddressOfRecord
        End Get
        Set(ByVal value As String)
            _user.AddressOfRecord = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _user.Password
        End Get
        Set(ByVal value As String)
            _user.Password = value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return _user.UserName
        End Get
        Set(ByVal value As String)
            _user.UserName = value
        End Set
    End Property

    Public Property UserGroupId() As Identify
        Get
            Return _user.UserGroupId
        End Get
        Set(ByVal value As Identify)
            _user.UserGroupId = value
        End Set
    End Property

    Public Property Status() As SipUserStatus
        Get
            ' Goes through the User property, so reading or setting Status also rewrites
            ' _user.Modules from the collection.
            Return Me.User.Status
        End Get
        Set(ByVal value As SipUserStatus)
            Me.User.Status = value
        End Set
    End Property

    Public ReadOnly Property User() As User
        Get
            ' Overwrites the stored string with the current collection on every read, building the
            ' collection first if it does not yet exist. Changes made through Modules therefore
            ' reach the User only when this getter runs.
            _user.Modules = GetModules()
            Return _user
        End Get
    End Property

    Public Overrides Function GetHashCode() As Integer
        ' Based on UserId, so changing UserId on an instance held in a hash-based collection
        ' changes the bucket it belongs in.
        Return _user.UserId.GetHashCode()
    End Function

    Private Function GetModules() As String
        Return ser.Serialize(Modules.GetValues())
    End Function


End Class
