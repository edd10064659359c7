''' <summary>
''' Serializable routing entry that ties an Identify id and a user name to a server domain, a match
''' pattern and a request-line replacement pattern. Strings are trimmed on the way in, by the
''' constructor and by three of the setters.
''' </summary>
<Serializable()> _
Public Class IncomingServerData

    Public Sub New()
        ' Chains to the full constructor with Identify.Empty and empty strings, so an unset entry
        ' has no Nothing string fields.
        MyClass.New(Identify.Empty, "", "", "", "")

    End Sub

    ''' <summary>
    ''' Every string argument is trimmed, so passing Nothing for any of them throws a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal id As Identify, ByVal username As String, ByVal serverDomain As String, ByVal matchPattern As String, ByVal replaceRequestLinePattern As String)
        _id = id
        _username = username.Trim
        _serverDomain = serverDomain.Trim()
        _matchPattern = matchPattern.Trim()
        _replaceRequestLinePattern = replaceRequestLinePattern.Trim()
    End Sub

    Private _id As Identify

    Public Property ID() As Identify
        Get
            Return _id
        End Get
        Set(ByVal value As Identify)
            _id = value
        End Set
    End Property
    Private _username As String
    ''' <summary>
    ''' This setter doesn't trim: " bob " set here keeps its spaces, although the constructor would
    ''' have trimmed it.
    ''' </summary>
    Public Property UserName() As String
        Get
            Return _username
        End Get
        Set(ByVal value As String)
            _username = value
        End Set
    End Property


    Private _serverDomain As String

    Public Property ServerDomain() As String
        Get
            Return _serverDomain
        End Get
        Set(ByVal value As String)
            _serverDomain = value.Trim()
        End Set
    End Property

    Private _matchPattern As String

    Public Property MatchPattern() As String
        Get
            Return _matchPattern
        End Get
        Set(ByVal value As String)
            _matchPattern = value.Trim()
        End Set
    End Property

    Private _replaceRequestLinePattern As String

    Public Property ReplaceRequestLinePattern() As String
        Get
            Return _replaceRequestLinePattern
        End Get
        Set(ByVal value As String)
            _replaceRequestLinePattern = value.Trim()
        End Set
    End Property

End Class
