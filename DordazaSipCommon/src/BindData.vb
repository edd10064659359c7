''' <summary>
''' Plain holder for one network binding: a bind id and a site id, a host name, an IP and port, the
''' socket protocol type and the SIP protocol type. Every property is Overridable and simply reads
''' and writes the backing field declared right after it. There is no validation and there are no
''' defaults beyond those of the types: an empty Guid, Nothing strings and port 0. Unlike the other
''' data classes in these files, it is not marked Serializable.
''' </summary>
Public Class BindData
    Public Overridable Property BindId() As Guid
        Get
            Return m_BindId
        End Get
        Set(ByVal value As Guid)
            m_BindId = value
        End Set
    End Property
    Private m_BindId As Guid
    Public Overridable Property SiteId() As Guid
        Get
            Return m_SiteId
        End Get
        Set(ByVal value As Guid)
            m_SiteId = value
        End Set
    End Property
    Private m_SiteId As Guid
    Public Overridable Property Host() As String
        Get
            Return m_Host
        End Get
        Set(ByVal value As String)
            m_Host = value
        End Set
    End Property
    Private m_Host As String
    Public Overridable Property IP() As String
        Get
            Return m_IP
        End Get
        Set(ByVal value As String)
            m_IP = value
        End Set
    End Property
    Private m_IP As String
    Public Overridable Property Port() As Integer
        Get
            Return m_Port
        End Get
        Set(ByVal value As Integer)
            m_Port = value
        End Set
    End Property
    Private m_Port As Integer
    ''' <summary>
    ''' The transport is kept as a System.Net.Sockets.ProtocolType, separate from the
    ''' SipProtocolType below. Nothing here keeps the two consistent.
    ''' </summary>
    Public Overridable Property ProtocolType() As System.Net.Sockets.ProtocolType
        Get
            Return m_ProtocolType
        End Get
        Set(ByVal value As System.Net.Sockets.ProtocolType)
            m_ProtocolType = value
        End Set
    End Property
    Private m_ProtocolType As System.Net.Sockets.ProtocolType
    Public Overridable Property SipProtocolType() As SipProtocolType
        Get
            Return m_SipProtocolType
        End Get
        Set(ByVal value As SipProtocolType)
            m_SipProtocolType = value
        End Set
    End Property
    Private m_SipProtocolType As SipProtocolType
End Class
