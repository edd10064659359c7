''' <summary>
''' Serializable call-forwarding settings for three independent cases, each a Boolean switch plus a
''' target URI; the field notes name them immediate, no-answer and busy. The full constructor
''' prefixes each URI with "sip:", while the properties store and return values exactly as given.
''' The parameterless constructor leaves every switch off and every URI empty.
''' </summary>
<Serializable()> _
Public Class UserConfigScript

    Private _IsTermlessForward As Boolean = False
    '立刻转机
    Private _IsNoAnserForward As Boolean = False
    '无应答转机
    Private _IsOnBusyForward As Boolean = False
    '忙时转机

    Private _TermlessForwardUri As String = ""
    '立刻转机地址
    Private _NoAnserForwardUri As String = ""
    '无应答转机地址
    Private _OnBusyForwardUri As String = ""
    '忙时转机地址


    Public Sub New()
    End Sub


    Public Sub New(isTermlessForward As Boolean, isNoAnserForward As Boolean, isOnBusyForward As Boolean, termlessForwardUri As String, noAnserForwardUri As String, onBusyForwardUri As String)
        _IsTermlessForward = isTermlessForward
        _IsNoAnserForward = isNoAnserForward
        _IsOnBusyForward = isOnBusyForward
        ' The prefix is added unconditionally. "1001" becomes "sip:1001", a value that already
        ' starts with "sip:" gains a second one, and Nothing becomes just "sip:".
        _TermlessForwardUri = "sip:" & termlessForwardUri
        _NoAnserForwardUri = "sip:" & noAnserForwardUri
        _OnBusyForwardUri = "sip:" & onBusyForwardUri

    End Sub

    Public Property IsTermlessForward() As Boolean
        Get
            Return _IsTermlessForward
        End Get
        Set(value As Boolean)
            _IsTermlessForward = value
        End Set
    End Property

    Public Property IsNoAnserForward() As Boolean
        Get
            Return _IsNoAnserForward
        End Get
        Set(value As Boolean)
            _IsNoAnserForward = value
        End Set
    End Property

    Public Property IsOnBusyForward() As Boolean
        Get
            Return _IsOnBusyForward
        End Get
        Set(value As Boolean)
            _IsOnBusyForward = value
        End Set
    End Property

    Public Property TermlessForwardUri() As String
        Get
            Return _TermlessForwardUri
        End Get
        Set(value As String)
            ' No prefix is added here, so values set through these setters must already carry the
            ' scheme to match constructor-built values.
            _TermlessForwardUri = value
        End Set
    End Property

    Public Property NoAnserForwardUri() As String
        Get
            Return _NoAnserForwardUri
        End Get
        Set(value As String)
            _NoAnserForwardUri = value
        End Set
    End Property

    Public Property OnBusyForwardUri() As String
        Get
            Return _OnBusyForwardUri
        End Get
        Set(value As String)
            _OnBusyForwardUri = value
        End Set
    End Property
End Class
