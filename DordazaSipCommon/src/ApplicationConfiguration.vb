' Keeps the server-wide SIP settings in one shared GenericData record and exposes its fields as
' read-only shared properties. Setting DataProviderControl stores the provider and at once loads
' the record from it. When the loaded record has an empty public IP, defaults built from the
' host's first IPv4 address are saved back. Every property reads through m_genericData, so the
' provider must be assigned before any of them is used. Update replaces the record and saves it
' through the same provider, and UserApplicationConfiguration reads and writes single named values
' through that provider.
Imports Dordaza.Sip.SystemFrameworks

Public Class ApplicationConfiguration
    Private Shared m_genericData As GenericData
    Public Shared Event DateChanged(ByVal sender As Object, ByVal e As EventArgs)

    Private Shared _dataProviderControl As IGenericDataProviderControl = Nothing

    Private Shared _Inited As Boolean = False

    Public Shared WriteOnly Property DataProviderControl() As IGenericDataProviderControl
        Set(ByVal value As IGenericDataProviderControl)
            _dataProviderControl = value
            ' The load happens here, so assigning the provider is what makes the shared properties
            ' readable. Assigning it again reloads the record.
            Init()
        End Set
    End Property

    Public Shared ReadOnly Property Domain() As String
        Get
            Return m_genericData.domain
        End Get
    End Property
    Public Shared ReadOnly Property PublicIP() As String
        Get
            Return m_genericData.publicIP
        End Get
    End Property

    Public Shared ReadOnly Property Port() As Integer
        Get
            Return m_genericData.port
        End Get
    End Property

    Public Shared ReadOnly Property T1() As Integer
        Get
            Return m_genericData.t1
        End Get
    End Property
    Public Shared ReadOnly Property T2() As Integer
        Get
            Return m_genericData.t2
        End Get
    End Property
    Public Shared ReadOnly Property T4() As Integer
        Get
            Return m_genericData.t4
        End Get
    End Property

    Public Shared ReadOnly Property MaxForward() As Integer
        Get
            Return m_genericData.maxForward
        End Get
    End Property
    Public Shared ReadOnly Property ServerBanner() As String
        Get
            Return m_genericData.serverBanner
        End Get
    End Property

    Public Shared Function GetGenericData() As GenericData
        Return m_genericData
    End Function

    ''' <summary>
    ''' A Nothing argument is ignored, and the current record is neither replaced nor saved.
    ''' </summary>
    Public Shared Sub Update(ByVal data As GenericData)
        If data IsNot Nothing Then
            m_genericData = data '将函数调用后的值 存入m_genericData变量
            _dataProviderControl.Save(m_genericData)
        End If
    End Sub

    '对于大部分请求的时候，用户名和密码是直接填写的，没有经过第三方软件的处理，
    '而部分业务要把密码通过MD5加密才提交给服务器，为了解决这个问题，可以新增一个全局配置开关，用于控制是否验证用户名和密码；
    '当选择不需要密码验证的时候，不向客户端发送认证请求，直接使用请求中用户名进行认证。 ADD 2011-05-09
    ''' <summary>
    ''' 获取是否派发认证
    ''' </summary>
    ''' <value>如果需要需要发送认证则为True，否则为False。</value>
    ''' <remarks>ADD 2011-05-12</remarks>
    Public Shared ReadOnly Property AuthenticationRegister() As Boolean
        Get
            Return m_genericData.AuthenticationRegister
        End Get
    End Property

    Public Shared ReadOnly Property AuthenticationInvite() As Boolean
        Get
            Return m_genericData.AuthenticationInvite
        End Get
    End Property

    Public Shared ReadOnly Property IsExistExternalIP() As Boolean
        Get
            Return m_genericData.IsExistExternalIP
        End Get
    End Property

    Private Shared Sub Init()
        m_genericData = _dataProviderControl.Load()


        ' An empty public IP is treated as no stored configuration. In that case every loaded
        ' value is discarded and replaced by the defaults below.
        If m_genericData.publicIP = "" Then
            Dim defaults As New GenericData()
            defaults.domain = GetLocalAddressToString()

            ' Domain and public IP both start as the local IPv4 address. If none is found, both
            ' are empty strings, so the next Init builds and saves defaults again.
            defaults.publicIP = defaults.domain

            defaults.port = 5060

            defaults.t1 = 500
            defaults.t2 = 4000
            defaults.t4 = 5000

            defaults.maxForward = 70
            defaults.Version = System.Configuration.ConfigurationManager.AppSettings("Version")
            ' The banner joins fixed text with the Version app setting. If that setting is
            ' missing, the & operator appends nothing and the banner ends in "v".
            defaults.serverBanner = "SIP Server 2008 v" & defaults.Version

            '2011-05-09
            defaults.AuthenticationRegister = True
            defaults.AuthenticationInvite = True

            defaults.IsExistExternalIP = False

            m_genericData = defaults
            _dataProviderControl.Save(m_genericData)
        End If

    End Sub

    Public Shared Function GetAppSettings(ByVal name As String) As String
        Return System.Configuration.ConfigurationManager.AppSettings(name)
    End Function

    ''' <summary>
    ''' Resolving the empty host name returns the local machine's addresses. The first InterNetwork
    ''' (IPv4) address in that order wins. An IPv6-only result gives an empty string, and an empty
    ''' list gives an empty string plus a logged error.
    ''' </summary>
    Private Shared Function GetLocalAddressToString() As String

        Dim dnsAddress As System.Net.IPAddress() = System.Net.Dns.GetHostAddresses("")
        If dnsAddress.Length > 0 Then
            Dim dnsAddressItem As System.Net.IPAddress
            For Each dnsAddressItem In dnsAddress
                If dnsAddressItem.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                    Return dnsAddressItem.ToString()
                End If
            Next
        Else
            Log.LogError("没有获取本地IP地址,无法配置默认值")
            Return ""
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Named values bypass m_genericData: each read and each write goes straight to the provider.
    ''' </summary>
    Public Shared Property UserApplicationConfiguration(ByVal name As String) As String
        Get
            Return _dataProviderControl.GetNameValue(name)
        End Get
        Set(ByVal value As String)
            _dataProviderControl.Save(name, value)
        End Set
    End Property

End Class
