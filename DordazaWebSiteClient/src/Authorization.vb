''' <summary>
''' A user's call permissions, kept in its Modules so that SipUser.Update stores them. A permission
''' never set is allowed, as in AuthorizationData.
''' </summary>
Public Class Authorization
    ''' <summary>
    ''' Permissions are read and written directly through this user's Modules, so a change shows on
    ''' the same SipUser at once.
    ''' </summary>
    Private _user As SipUser

    Public Sub New(ByVal user As SipUser)
        _user = user
    End Sub

    Private Property Permission(ByVal name As String) As Boolean
        Get
            ' A missing entry counts as allowed; otherwise the setter's text "True" or "False"
            ' goes back through CBool, and text CBool cannot convert throws.
            Return _user.Modules(name) Is Nothing OrElse CBool(_user.Modules(name))
        End Get
        Set(ByVal value As Boolean)
            _user.Modules(name) = CStr(value)
        End Set
    End Property

    Public Property CanInDomainSip() As Boolean
        Get
            Return Permission("CanInDomainSip")
        End Get
        Set(ByVal value As Boolean)
            Permission("CanInDomainSip") = value
        End Set
    End Property

    Public Property CanInternationalPSTN() As Boolean
        Get
            Return Permission("CanInternationalPSTN")
        End Get
        Set(ByVal value As Boolean)
            Permission("CanInternationalPSTN") = value
        End Set
    End Property

    Public Property CanLocalPSTN() As Boolean
        Get
            Return Permission("CanLocalPSTN")
        End Get
        Set(ByVal value As Boolean)
            Permission("CanLocalPSTN") = value
        End Set
    End Property
End Class
