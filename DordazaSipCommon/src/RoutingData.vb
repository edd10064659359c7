''' <summary>
''' Describes one routing rule under an Identify id, made of a match pattern, a request-line rewrite
''' pattern and a remote server URI, while RoutingMatch carries the outcome of applying such a rule.
''' Every string is trimmed on the way in, both in the constructor and in each setter. Clone is
''' shallow, and GetHashCode is built from the three strings alone.
''' </summary>
<Serializable()> _
Public Class RoutingData
    Implements ICloneable


    Private _routngMatchPattern As String

    Private _replaceWriteRequestLinePattern As String

    Private _serverRemoteUri As String

    Private _id As Identify

    Public Property ID() As Identify
        Get
            Return _id
        End Get
        Set(value As Identify)
            _id = value
        End Set
    End Property
    Public Sub New()
        Me.New(Identify.Empty, "", "", "")
    End Sub

    ''' <summary>
    ''' Trim is called on each string argument, so passing Nothing throws NullReferenceException;
    ''' the setters below have the same requirement.
    ''' </summary>
    Public Sub New(id As Identify, routngMatchPattern As String, replaceWriteRequestLinePattern As String, serverRemoteUri As String)

        _id = id
        _routngMatchPattern = routngMatchPattern.Trim()
        _replaceWriteRequestLinePattern = replaceWriteRequestLinePattern.Trim()
        _serverRemoteUri = serverRemoteUri.Trim()
    End Sub

    ''' <summary>
    ''' 路由匹配正则表达式
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RoutngMatchPattern() As String
        Get
            Return _routngMatchPattern
        End Get
        Set(value As String)
            _routngMatchPattern = value.Trim()
        End Set
    End Property

    ''' <summary>
    ''' 替换的正则表达式
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReplaceWriteRequestLinePattern() As String
        Get
            Return _replaceWriteRequestLinePattern
        End Get
        Set(value As String)
            _replaceWriteRequestLinePattern = value.Trim()
        End Set
    End Property

    ''' <summary>
    ''' 远程
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ServerRemoteUri() As String
        Get
            Return _serverRemoteUri
        End Get
        Set(value As String)
            _serverRemoteUri = value.Trim()
        End Set
    End Property

    ''' <summary>
    ''' MemberwiseClone copies field references, so the clone shares the same Identify instance with
    ''' the original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return MemberwiseClone()
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' The id is left out and the parts are joined without separators, so "ab"+"c"+"" and
        ' "a"+"bc"+"" give the same hash.
        Dim str As String = RoutngMatchPattern + ReplaceWriteRequestLinePattern + ServerRemoteUri
        Return str.GetHashCode()
    End Function
End Class

Public Class RoutingMatch
    Public Success As Boolean = False
    Public WriteRequestLine As String = ""
    Public RemoteURI As String = ""
    Public ServerID As Identify
End Class
