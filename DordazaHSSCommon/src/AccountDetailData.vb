' Serializable record of one account detail entry: an amount for a private user, linked to a
' CdrDetailId, with user group, account user name, session worker name, description and creation
' time. Callway holds the calling way as an enum. CallwayValue shows the same value as an Integer
' and decodes numeric codes in its setter, so code that deals only in numbers can read and fill
' it.
Imports Dordaza.Sip.Common

''' <summary>
''' Every field type here must remain serializable for instances to serialize. A new field of a
''' non-serializable type would make serializing an instance fail.
''' </summary>
<Serializable()> _
Public Class AccountDetailData
    Private _AccountDetailId As Guid
    Public Property AccountDetailId() As Guid
        Get
            Return _AccountDetailId
        End Get
        Set(ByVal value As Guid)
            _AccountDetailId = value
        End Set
    End Property

    Private _CdrDetailId As Guid
    Public Property CdrDetailId() As Guid
        Get
            Return _CdrDetailId
        End Get
        Set(ByVal value As Guid)
            _CdrDetailId = value
        End Set
    End Property

    Private _PrivateUserId As Integer
    Public Property PrivateUserId() As Integer
        Get
            Return _PrivateUserId
        End Get
        Set(ByVal value As Integer)
            _PrivateUserId = value
        End Set
    End Property

    Private _Amount As Decimal
    Public Property Amount() As Decimal
        Get
            Return _Amount
        End Get
        Set(ByVal value As Decimal)
            _Amount = value
        End Set
    End Property

    Private _SessionWorkerName As String
    Public Property SessionWorkerName() As String
        Get
            Return _SessionWorkerName
        End Get
        Set(ByVal value As String)
            _SessionWorkerName = value
        End Set
    End Property

    Private _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the underlying number of Callway. The setter decodes only 0 to
    ''' Consumption and 1 to Receive. Any other code matches no case and leaves Callway as it was;
    ''' for example, setting 3 on a new instance keeps the enum's default value.
    ''' </summary>
    Public Property CallwayValue() As Integer
        Get
            Return Callway
        End Get
        Set(ByVal value As Integer)
            Select Case value
                Case 0
                    Callway = CallingWay.Consumption
                Case 1
                    Callway = CallingWay.Receive
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Single backing store for both Callway and CallwayValue. CallwayValue reads and writes it
    ''' only through the Callway property, so the two always agree.
    ''' </summary>
    Private _Callway As CallingWay
    Public Property Callway() As CallingWay
        Get
            Return _Callway
        End Get
        Set(ByVal value As CallingWay)
            _Callway = value
        End Set
    End Property

    Private _CreateDateTime As DateTime
    Public Property CreateDateTime() As DateTime
        Get
            Return _CreateDateTime
        End Get
        Set(ByVal value As DateTime)
            _CreateDateTime = value
        End Set
    End Property

    Private _UserGroupId As Integer
    Public Property UserGroupId() As Integer
        Get
            Return _UserGroupId
        End Get
        Set(ByVal value As Integer)
            _UserGroupId = value
        End Set
    End Property

    Private _AccountUserName As String
    Public Property AccountUserName() As String
        Get
            Return _AccountUserName
        End Get
        Set(ByVal value As String)
            _AccountUserName = value
        End Set
    End Property
End Class
