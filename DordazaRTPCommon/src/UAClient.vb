''' <summary>
''' Serializable description of one user agent in an RTP session, passed to UpdateRtpSession. It
''' holds a tags string, the agent's MediaData streams, a recording flag and a store id. The shorter
''' constructor chains to the full one with defaults.
''' </summary>
<Serializable()> _
Public Class UAClient


    Public Sub New()

    End Sub

    ''' <summary>
    ''' Chains to the full constructor with IsRecord False and StoreId set to an empty string.
    ''' </summary>
    Public Sub New(ByVal tags As String, ByVal media() As MediaData)
        Me.New(tags, media, False, "")
    End Sub

    ''' <summary>
    ''' Stores the Media array reference itself, not a copy, so in-process changes the caller makes
    ''' to that array later show through Media.
    ''' </summary>
    Public Sub New(ByVal tags As String, ByVal media() As MediaData, ByVal IsRecord As Boolean, ByVal storeId As String)
        Me.Tags = tags
        Me.Media = media
        Me.IsRecord = IsRecord
        Me.StoreId = storeId
    End Sub


    Private _Tags As String
    Public Property Tags() As String
        Get
            Return _Tags
        End Get
        Set(ByVal value As String)
            _Tags = value
        End Set
    End Property

    Private _Media() As MediaData
    Public Property Media() As MediaData()
        Get
            Return _Media
        End Get
        Set(ByVal value As MediaData())
            _Media = value
        End Set
    End Property


    Private _IsRecord As Boolean
    Public Property IsRecord() As Boolean
        Get
            Return _IsRecord
        End Get
        Set(ByVal value As Boolean)
            _IsRecord = value
        End Set
    End Property

    Private _StoreId As String
    Public Property StoreId() As String
        Get
            Return _StoreId
        End Get
        Set(ByVal value As String)
            _StoreId = value
        End Set
    End Property
End Class
