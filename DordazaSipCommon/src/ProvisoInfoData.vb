''' <summary>
''' Licence limits record. Every member is a plain stored value, with no check on ranges or on
''' how the dates relate to each other.
''' </summary>
<Serializable()> _
Public Class ProvisoInfoData
    ''' <summary>
    ''' No constructor is declared, so the implicit one leaves the counts at 0, IsExpress False and
    ''' both dates at DateTime.MinValue.
    ''' </summary>
    Private _maxUsers As Integer
    Private _maxDialogs As Integer
    Private _isExpress As Boolean
    ''' <summary>
    ''' ExpressDays is stored independently of IsExpress; a value of 30 with IsExpress False is kept
    ''' as is.
    ''' </summary>
    Private _expressDays As Integer
    Private _softwareLastLimitUseDateTime As DateTime
    Private _activeDateTime As DateTime


    Public Property MaxUsers() As Integer
        Get
            Return _maxUsers
        End Get
        Set(value As Integer)
            _maxUsers = value
        End Set
    End Property
    Public Property MaxDialogs() As Integer
        Get
            Return _maxDialogs
        End Get
        Set(value As Integer)
            _maxDialogs = value
        End Set
    End Property
    Public Property IsExpress() As Boolean
        Get
            Return _isExpress
        End Get
        Set(value As Boolean)
            _isExpress = value
        End Set
    End Property
    Public Property ExpressDays() As Integer
        Get
            Return _expressDays
        End Get
        Set(value As Integer)
            _expressDays = value
        End Set
    End Property

    Public Property SoftwareLastLimitUseDateTime() As DateTime
        Get
            Return _softwareLastLimitUseDateTime
        End Get
        Set(value As DateTime)
            _softwareLastLimitUseDateTime = value
        End Set
    End Property
    Public Property ActiveDateTime() As DateTime
        Get
            Return _activeDateTime
        End Get
        Set(value As DateTime)
            _activeDateTime = value
        End Set
    End Property
End Class

''' <summary>
''' Same data as ProvisoInfoData plus VersionType. This is the type that
''' IProvisoInfoControl.ProvisoInfo returns.
''' </summary>
<Serializable()> _
Public Class ProvisoInfoDataV2
    ''' <summary>
    ''' ProvisoInfoDataV2 declares its own copies of these fields instead of inheriting from
    ''' ProvisoInfoData, so an instance of one cannot be assigned to a variable of the other. Moving
    ''' data between them means copying each of the six shared properties.
    ''' </summary>
    Private _maxUsers As Integer
    Private _maxDialogs As Integer
    Private _isExpress As Boolean
    Private _expressDays As Integer
    Private _softwareLastLimitUseDateTime As DateTime
    Private _activeDateTime As DateTime
    ''' <summary>
    ''' Starts at the default value of VersionType, like the other fields, since no constructor sets
    ''' it.
    ''' </summary>
    Private _versionType As VersionType
    Public Property MaxUsers() As Integer
        Get
            Return _maxUsers
        End Get
        Set(ByVal value As Integer)
            _maxUsers = value
        End Set
    End Property
    Public Property MaxDialogs() As Integer
        Get
            Return _maxDialogs
        End Get
        Set(ByVal value As Integer)
            _maxDialogs = value
        End Set
    End Property
    Public Property IsExpress() As Boolean
        Get
            Return _isExpress
        End Get
        Set(ByVal value As Boolean)
            _isExpress = value
        End Set
    End Property
    Public Property ExpressDays() As Integer
        Get
            Return _expressDays
        End Get
        Set(ByVal value As Integer)
            _expressDays = value
        End Set
    End Property

    Public Property SoftwareLastLimitUseDateTime() As DateTime
        Get
            Return _softwareLastLimitUseDateTime
        End Get
        Set(ByVal value As DateTime)
            _softwareLastLimitUseDateTime = value
        End Set
    End Property
    Public Property ActiveDateTime() As DateTime
        Get
            Return _activeDateTime
        End Get
        Set(ByVal value As DateTime)
            _activeDateTime = value
        End Set
    End Property
    Public Property VersionType() As VersionType
        Get
            Return _versionType
        End Get
        Set(ByVal value As VersionType)
            _versionType = value
        End Set
    End Property
End Class


''' <summary>
''' Holds one process-wide IProvisoInfoControl.
''' </summary>
Public Class ProvisoInfoFactory
    ''' <summary>
    ''' Shared, so the one slot is common to every caller in the application domain.
    ''' </summary>
    Private Shared _instance As IProvisoInfoControl = Nothing
    Public Shared Sub Create(control As IProvisoInfoControl)
        ' Only the first non-null call takes effect, and later calls with another control are
        ' ignored. A call with Nothing leaves the slot empty for a later call.
        If _instance Is Nothing Then
            ' The control is stored without being wrapped, so callers of GetInstance get this same
            ' object back.
            _instance = control
        End If
    End Sub
    Public Shared Function GetInstance() As IProvisoInfoControl
        ' Returns Nothing until Create has been called with a non-null control.
        Return _instance
    End Function
End Class

''' <summary>
''' Passes every IProvisoInfoControl member to the wrapped implementation without changing
''' arguments or results.
''' </summary>
Public Class ProvisoInfoSystem
    Inherits LifetimeControl
    Implements IProvisoInfoControl
    ''' <summary>
    ''' Assigned only by the one-argument constructor and never replaced, so every call after
    ''' construction reaches the same wrapped control.
    ''' </summary>
    Private _work As IProvisoInfoControl

    ''' <summary>
    ''' No null check; passing Nothing leaves the wrapper in the same state as the parameterless
    ''' constructor.
    ''' </summary>
    Public Sub New(work As IProvisoInfoControl)
        _work = work
    End Sub

    ''' <summary>
    ''' Leaves _work unset. Every member dereferences it, so calls on an instance built this way
    ''' throw NullReferenceException.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Function GetMaxUsers() As Integer Implements IProvisoInfoControl.GetMaxUsers
        Return _work.GetMaxUsers()
    End Function

    ''' <summary>
    ''' Each call is forwarded afresh with nothing cached, so the value reflects the wrapped control
    ''' at the time of the call.
    ''' </summary>
    Public Function SurplusDays() As Integer Implements IProvisoInfoControl.SurplusDays
        Return _work.SurplusDays()
    End Function

    ''' <summary>
    ''' The activation code goes to the wrapped control unchanged, and its Boolean result is
    ''' returned as is. This wrapper records nothing about activation, so IsActived answers only
    ''' from the wrapped control.
    ''' </summary>
    Public Function Active(activeCode As String) As Boolean Implements IProvisoInfoControl.Active
        Return _work.Active(activeCode)
    End Function


    Public Function GetComputerCode() As String Implements IProvisoInfoControl.GetComputerCode
        Return _work.GetComputerCode()
    End Function

    Public Function GetCurrentActiveCode() As String Implements IProvisoInfoControl.GetCurrentActiveCode
        Return _work.GetCurrentActiveCode()
    End Function

    Public Function IsActived() As Boolean Implements IProvisoInfoControl.IsActived
        Return _work.IsActived()
    End Function

    Public ReadOnly Property ProductId() As String Implements IProvisoInfoControl.ProductId
        Get
            Return _work.ProductId
        End Get

    End Property

    ''' <summary>
    ''' Returns whatever ProvisoInfoDataV2 the wrapped control returns, including Nothing.
    ''' </summary>
    Public ReadOnly Property ProvisoInfo As ProvisoInfoDataV2 Implements IProvisoInfoControl.ProvisoInfo
        Get
            Return _work.ProvisoInfo
        End Get


    End Property


    ''' <summary>
    ''' Forwards to the wrapped control's IsExpress and does not read ProvisoInfo.IsExpress, so the
    ''' two answers come from separate calls on the wrapped control.
    ''' </summary>
    Public Function IsExpress() As Boolean Implements IProvisoInfoControl.IsExpress
        Return _work.IsExpress()
    End Function


    ''' <summary>
    ''' The Customer object is passed through as the same reference.
    ''' </summary>
    Public Function RegisterAndActive(cust As Customer) As Boolean Implements IProvisoInfoControl.RegisterAndActive
        Return _work.RegisterAndActive(cust)
    End Function

    Public Function OffLineActive(activeCodeString As String) As Boolean Implements IProvisoInfoControl.OffLineActive
        Return _work.OffLineActive(activeCodeString)
    End Function

    ''' <summary>
    ''' The productId argument is forwarded as given; it is not compared with the ProductId
    ''' property.
    ''' </summary>
    Public Function OffLineActiveRequest(productId As String) As String Implements IProvisoInfoControl.OffLineActiveRequest
        Return _work.OffLineActiveRequest(productId)
    End Function
End Class
