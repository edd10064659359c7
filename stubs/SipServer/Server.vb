' Stand-in for the SIP server (not in this code base): board messages, the worker process (generic
' data, listening state), the external address settings and the licence. The licence part stands
' in for a licence server and always refuses.
Imports Dordaza.Sip.Common

Public Class MessageControl
    Implements IMessageSystemControl
    Private _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Public Function SendMessage(ByVal caller As String, ByVal callee As String, ByVal Message As String) As Guid Implements IMessageSystemControl.SendMessage
        Dim item As New BoardMessageData()
        item.BoardMessageId = Guid.NewGuid()
        item.Caller = caller
        item.Called = callee
        item.Content = Message
        item.CreateDateTime = Now
        SyncLock _store.Lock
            _store.Messages.Add(item)
            _store.Save()
        End SyncLock
        Return item.BoardMessageId
    End Function

    ''' <summary>
    ''' A message to every user has no callee.
    ''' </summary>
    Public Function SendAllUsersMessage(ByVal caller As String, ByVal Message As String) As Guid Implements IMessageSystemControl.SendAllUsersMessage
        Return SendMessage(caller, "", Message)
    End Function

    Public Function GetBoardMessageTop10List() As IList(Of BoardMessageData) Implements IMessageSystemControl.GetBoardMessageTop10List
        SyncLock _store.Lock
            Return _store.Messages.OrderByDescending(Function(m) m.CreateDateTime).Take(10).ToList()
        End SyncLock
    End Function
End Class

Public Class WorkerControl
    Implements IWorkerProcessControl
    Private _store As Store
    Private _startTime As Date = Now

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Public Function GetGenericData() As GenericData Implements IWorkerProcessControl.GetGenericData
        Return _store.Generic
    End Function

    Public Sub SetGenericData(ByVal data As GenericData) Implements IWorkerProcessControl.SetGenericData
        SyncLock _store.Lock
            _store.Generic = data
            _store.Save()
        End SyncLock
    End Sub

    Public Function GetServiceStatus() As ServiceStatus Implements IWorkerProcessControl.GetServiceStatus
        Return If(_store.Listening, ServiceStatus.Running, ServiceStatus.Close)
    End Function

    Private Sub Listen(ByVal listening As Boolean)
        SyncLock _store.Lock
            If listening AndAlso Not _store.Listening Then _startTime = Now
            _store.Listening = listening
            _store.Save()
        End SyncLock
    End Sub

    Public Sub StartListen() Implements IWorkerProcessControl.StartListen
        Listen(True)
    End Sub

    Public Sub CloseListen() Implements IWorkerProcessControl.CloseListen
        Listen(False)
    End Sub

    ''' <summary>
    ''' How long the server has been listening; zero while it is not.
    ''' </summary>
    Public Function GetRunTimeSpan() As TimeSpan Implements IWorkerProcessControl.GetRunTimeSpan
        If Not _store.Listening Then Return TimeSpan.Zero
        Return Now.Subtract(_startTime)
    End Function

    Public Sub ChangePassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal confirmPassword As String) Implements IWorkerProcessControl.ChangePassword
        Throw New NotSupportedException("The site keeps its admin password in web.config.")
    End Sub
End Class

''' <summary>
''' The external address settings of the four controls below, kept in Store.ExternIP.
''' </summary>
Public MustInherit Class ExternIPSettingsControl
    Inherits LifetimeControl
    Implements IExternalIPServiceControl
    Protected _store As Store

    Public Sub New(ByVal store As Store)
        _store = store
    End Sub

    Protected ReadOnly Property Settings() As ExternIPSettings
        Get
            Return _store.ExternIP
        End Get
    End Property

    Protected Sub Change(ByVal action As Action)
        SyncLock _store.Lock
            action()
            _store.Save()
        End SyncLock
    End Sub

    Public Property Enable() As Boolean Implements IExternalIPServiceControl.Enable
        Get
            Return Settings.Enable
        End Get
        Set(ByVal value As Boolean)
            Change(Sub() Settings.Enable = value)
        End Set
    End Property

    ''' <summary>
    ''' The address in use: the fixed one in Static mode, else the server's public address.
    ''' </summary>
    Public ReadOnly Property ExternalAddress() As String
        Get
            Return If(Settings.Mode = ExternIPModeType.Static, Settings.StaticAddress, _store.Generic.publicIP)
        End Get
    End Property
End Class

Public Class ExternIPFactoryControl
    Inherits ExternIPSettingsControl
    Implements IExternIPFactoryServiceControl

    Public Sub New(ByVal store As Store)
        MyBase.New(store)
    End Sub

    Public Property ServiceEnable() As Boolean Implements IExternIPFactoryServiceControl.Enable
        Get
            Return Enable
        End Get
        Set(ByVal value As Boolean)
            Enable = value
        End Set
    End Property

    ''' <summary>
    ''' NullExternalIP while the service is disabled; the stored mode stays for the next enable.
    ''' </summary>
    Public Property SelectExternIPServiceMode() As ExternIPModeType Implements IExternIPFactoryServiceControl.SelectExternIPServiceMode
        Get
            Return If(Settings.Enable, Settings.Mode, ExternIPModeType.NullExternalIP)
        End Get
        Set(ByVal value As ExternIPModeType)
            Change(Sub() Settings.Mode = value)
        End Set
    End Property
End Class

Public Class DynamicExternIPControl
    Inherits ExternIPSettingsControl
    Implements IDynamicExternIPControl

    Public Sub New(ByVal store As Store)
        MyBase.New(store)
    End Sub

    Public Property DynamicExternIPCheckInterval() As Integer Implements IDynamicExternIPControl.DynamicExternIPCheckInterval
        Get
            Return Settings.DynamicCheckInterval
        End Get
        Set(ByVal value As Integer)
            Change(Sub() Settings.DynamicCheckInterval = value)
        End Set
    End Property

    Public ReadOnly Property ExternalIPAddressString() As String Implements IDynamicExternIPControl.ExternalIPAddressString
        Get
            Return ExternalAddress
        End Get
    End Property
End Class

Public Class StaticExternIPControl
    Inherits ExternIPSettingsControl
    Implements IStaticExternalIPControl

    Public Sub New(ByVal store As Store)
        MyBase.New(store)
    End Sub

    Public Property ExternalIPAddressString() As String Implements IStaticExternalIPControl.ExternalIPAddressString
        Get
            Return Settings.StaticAddress
        End Get
        Set(ByVal value As String)
            Change(Sub() Settings.StaticAddress = value)
        End Set
    End Property
End Class

Public Class UPnPExternIPControl
    Inherits ExternIPSettingsControl
    Implements IUPnPExternalIPControl

    Public Sub New(ByVal store As Store)
        MyBase.New(store)
    End Sub

    Public Property RouteIPAddressString() As String Implements IUPnPExternalIPControl.RouteIPAddressString
        Get
            Return Settings.UPnPRouteAddress
        End Get
        Set(ByVal value As String)
            Change(Sub() Settings.UPnPRouteAddress = value)
        End Set
    End Property

    Public Property CanMappingSignallingPort() As Boolean Implements IUPnPExternalIPControl.CanMappingSignallingPort
        Get
            Return Settings.UPnPSignallingPort
        End Get
        Set(ByVal value As Boolean)
            Change(Sub() Settings.UPnPSignallingPort = value)
        End Set
    End Property

    Public Property CanMappingMediaPort() As Boolean Implements IUPnPExternalIPControl.CanMappingMediaPort
        Get
            Return Settings.UPnPMediaPort
        End Get
        Set(ByVal value As Boolean)
            Change(Sub() Settings.UPnPMediaPort = value)
        End Set
    End Property

    Public ReadOnly Property ExternalIPAddressString() As String Implements IUPnPExternalIPControl.ExternalIPAddressString
        Get
            Return ExternalAddress
        End Get
    End Property
End Class

''' <summary>
''' Stand-in for the licence server: never activated, every activation refused, no users allowed.
''' </summary>
Public Class ProvisoControl
    Implements IProvisoInfoControl

    Public Function IsActived() As Boolean Implements IProvisoInfoControl.IsActived
        Return False
    End Function

    Public Function Active(ByVal productId As String) As Boolean Implements IProvisoInfoControl.Active
        Return False
    End Function

    Public Function RegisterAndActive(ByVal cust As Customer) As Boolean Implements IProvisoInfoControl.RegisterAndActive
        Return False
    End Function

    Public Function OffLineActive(ByVal activeCodeString As String) As Boolean Implements IProvisoInfoControl.OffLineActive
        Return False
    End Function

    Public Function OffLineActiveRequest(ByVal productId As String) As String Implements IProvisoInfoControl.OffLineActiveRequest
        Return ""
    End Function

    Public Function GetMaxUsers() As Integer Implements IProvisoInfoControl.GetMaxUsers
        Return 0
    End Function

    Public Function SurplusDays() As Integer Implements IProvisoInfoControl.SurplusDays
        Return 0
    End Function

    Public Function GetComputerCode() As String Implements IProvisoInfoControl.GetComputerCode
        Return Environment.MachineName
    End Function

    Public Function GetCurrentActiveCode() As String Implements IProvisoInfoControl.GetCurrentActiveCode
        Return ""
    End Function

    Public ReadOnly Property ProductId() As String Implements IProvisoInfoControl.ProductId
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property ProvisoInfo() As ProvisoInfoDataV2 Implements IProvisoInfoControl.ProvisoInfo
        Get
            Return New ProvisoInfoDataV2()
        End Get
    End Property

    Public Function IsExpress() As Boolean Implements IProvisoInfoControl.IsExpress
        Return False
    End Function
End Class
