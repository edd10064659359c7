''' <summary>
''' Holds PSTN rate data in three types. PstnRateData maps a prefix within a rate group to a
''' location, and PstnGeneralRate adds a unit price and a unit to a prefix. PstnGeneralRateSystem
''' exposes the rate and rate-group operations. PstnRateData sorts so that longer prefixes come
''' first, which orders a sorted list from the most specific prefix down. PstnGeneralRateSystem
''' holds no data of its own and passes every call to the IPstnGeneralRateControl it was built with.
''' </summary>
<Serializable()> _
Public Class PstnRateData
    Implements IComparable(Of PstnRateData)
    Private _PstnRateId As Integer
    Public Property PstnRateId() As Integer
        Get
            Return _PstnRateId
        End Get
        Set(value As Integer)
            _PstnRateId = value
        End Set
    End Property

    Private _PstnRateGroupId As Integer
    Public Property PstnRateGroupId() As Integer
        Get
            Return _PstnRateGroupId
        End Get
        Set(value As Integer)
            _PstnRateGroupId = value
        End Set
    End Property

    Private _Prefix As String
    Public Property Prefix() As String
        Get
            Return _Prefix
        End Get
        Set(value As String)
            _Prefix = value
        End Set
    End Property

    ''' <summary>
    ''' Derived from Prefix on every read, so Prefix must be set first. The setter stores nothing,
    ''' so assigned values are dropped and the length always follows Prefix.
    ''' </summary>
    Public Property prefixLength() As Integer
        Get
            Return Prefix.Length
        End Get
        Set(value As Integer)

        End Set
    End Property


    Private _Location As String
    Public Property Location() As String
        Get
            Return _Location
        End Get
        Set(value As String)
            _Location = value
        End Set
    End Property


    ''' <summary>
    ''' Compares the other item's length against this one's, which reverses the usual order. With
    ''' this Prefix "8610" (length 4) and the other "86" (length 2), 2.CompareTo(4) is negative, so
    ''' this item sorts first. Equal lengths compare as 0, so their relative order after an unstable
    ''' sort such as List.Sort is not fixed.
    ''' </summary>
    Public Function CompareTo(other As PstnRateData) As Integer Implements IComparable(Of PstnRateData).CompareTo
        Return other.prefixLength.CompareTo(Me.prefixLength)
    End Function
End Class

<Serializable()> _
Public Class PstnGeneralRate

    Private _id As Integer
    Private _prefix As String = ""
    Private _location As String
    Private _unitPrice As Decimal
    Private _unit As Integer


    Public Sub New()
        ' Defaults are an empty prefix and location, zero price, Id -1 and Unit 60.
        Me.New("", Decimal.Zero, "", -1, 60)
    End Sub


    Public Sub New(prefix As String, unitPrice As Decimal, location As String, id As Integer, unit As Integer)
        _prefix = prefix
        _unitPrice = unitPrice
        _location = location
        _id = id
        _unit = unit
    End Sub

    Property Id() As Integer
        Get
            Return _id
        End Get
        Set(value As Integer)
            _id = value
        End Set
    End Property

    Property Prefix() As String
        Get
            Return _prefix
        End Get
        Set(value As String)
            _prefix = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only length of the current prefix; it throws if a Nothing prefix was passed to the
    ''' constructor.
    ''' </summary>
    ReadOnly Property PrefixLenght() As Integer
        Get
            Return _prefix.Length
        End Get

    End Property

    Property Location() As String
        Get
            Return _location
        End Get
        Set(value As String)
            _location = value
        End Set
    End Property

    Property UnitPrice() As Decimal
        Get
            Return _unitPrice
        End Get
        Set(value As Decimal)
            _unitPrice = value
        End Set
    End Property

    Property Unit As Integer
        Get
            Return _unit
        End Get
        Set(value As Integer)
            _unit = value
        End Set
    End Property
End Class

''' <summary>
''' Forwarding wrapper in which each member calls the same member on _work and returns its result
''' unchanged.
''' </summary>
Public Class PstnGeneralRateSystem
    Inherits LifetimeControl
    Implements IPstnGeneralRateControl


    Private _work As IPstnGeneralRateControl


    ''' <summary>
    ''' Leaves _work as Nothing, so any member called on an instance built this way throws
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(work As IPstnGeneralRateControl)
        _work = work
    End Sub

    Public Sub Add(pstnRateGroupId As Integer, rate As PstnGeneralRate) Implements IPstnGeneralRateControl.Add
        _work.Add(pstnRateGroupId, rate)
    End Sub

    Public Sub Delete(pstnRateGroupId As Integer, pstnRateId As Integer) Implements IPstnGeneralRateControl.Delete
        _work.Delete(pstnRateGroupId, pstnRateId)
    End Sub

    Public Function GetGeneralRate(pstnRateGroupId As Integer, pstnRateId As Integer) As PstnGeneralRate Implements IPstnGeneralRateControl.GetGeneralRate
        Return _work.GetGeneralRate(pstnRateGroupId, pstnRateId)
    End Function

    Public Function GetGeneralRateList(pstnRateGroupId As Integer) As System.Collections.Generic.IList(Of PstnGeneralRate) Implements IPstnGeneralRateControl.GetGeneralRateList
        Return _work.GetGeneralRateList(pstnRateGroupId)
    End Function

    Public Sub Update(pstnRateGroupId As Integer, rate As PstnGeneralRate) Implements IPstnGeneralRateControl.Update
        _work.Update(pstnRateGroupId, rate)
    End Sub

    Public Function CreatePstnRateGroup(groupName As String) As PstnRateGroupData Implements IPstnGeneralRateControl.CreatePstnRateGroup
        Return _work.CreatePstnRateGroup(groupName)
    End Function

    Public Function GetPstnRateGroup() As System.Collections.Generic.IList(Of PstnRateGroupData) Implements IPstnGeneralRateControl.GetPstnRateGroup
        Return _work.GetPstnRateGroup()
    End Function
End Class
