''' <summary>
''' Runtime serialization stores the private backing fields by name, so renaming or removing any of
''' them breaks loading of records serialized earlier or drops that value.
''' </summary>
<Serializable()> _
Public Class EventRecord
    ''' <summary>
    ''' No setter here validates, trims or converts its value; each property stores exactly what it
    ''' is given and returns it unchanged, so any checking has to happen in callers or in a derived
    ''' class that overrides the Overridable property.
    ''' </summary>
    Public Overridable Property ReportAgnetInstanceID As String
        Get
            Return _ReportAgnetInstanceID
        End Get
        Set(ByVal value As String)
            _ReportAgnetInstanceID = value
        End Set
    End Property

    ''' <summary>
    ''' String fields start as Nothing rather than an empty string until assigned, so code that
    ''' reads a partly filled record must handle Nothing for any text value.
    ''' </summary>
    Private _ReportAgnetInstanceID As String

    ''' <summary>
    ''' Long rather than Integer, so record ids above 2,147,483,647 still fit.
    ''' </summary>
    Public Overridable Property EventRecordID As Long
        Get
            Return _EventRecordID
        End Get
        Set(ByVal value As Long)
            _EventRecordID = value
        End Set
    End Property

    ''' <summary>
    ''' An unassigned id reads back as 0, which cannot be told apart from a record whose id really
    ''' is 0.
    ''' </summary>
    Private _EventRecordID As Long

    Public Overridable Property ProductName As String
        Get
            Return _ProductName
        End Get
        Set(ByVal value As String)
            _ProductName = value
        End Set
    End Property

    Private _ProductName As String

    Public Overridable Property ProductVersion As String
        Get
            Return _ProductVersion
        End Get
        Set(ByVal value As String)
            _ProductVersion = value
        End Set
    End Property

    Private _ProductVersion As String

    Public Overridable Property ProductId As String
        Get
            Return _ProductId
        End Get
        Set(ByVal value As String)
            _ProductId = value
        End Set
    End Property

    Private _ProductId As String

    Public Overridable Property ComputerCode As String
        Get
            Return _ComputerCode
        End Get
        Set(ByVal value As String)
            _ComputerCode = value
        End Set
    End Property

    Private _ComputerCode As String

    Public Overridable Property Channel As String
        Get
            Return _Channel
        End Get
        Set(ByVal value As String)
            _Channel = value
        End Set
    End Property

    Private _Channel As String

    Public Overridable Property Provider As String
        Get
            Return _Provider
        End Get
        Set(ByVal value As String)
            _Provider = value
        End Set
    End Property

    Private _Provider As String

    ''' <summary>
    ''' Any Integer is accepted, including 0 and negative numbers, because no range check is made
    ''' here.
    ''' </summary>
    Public Overridable Property EventID As Integer
        Get
            Return _EventID
        End Get
        Set(ByVal value As Integer)
            _EventID = value
        End Set
    End Property

    Private _EventID As Integer

    ''' <summary>
    ''' As with EventID, an unset level reads as 0, so a missing level and a level of 0 look
    ''' identical to readers.
    ''' </summary>
    Public Overridable Property EventLevel As Integer
        Get
            Return _EventLevel
        End Get
        Set(ByVal value As Integer)
            _EventLevel = value
        End Set
    End Property

    Private _EventLevel As Integer

    ''' <summary>
    ''' The value is stored as a bare Integer with no mapping to names or enumeration, so its
    ''' meaning rests entirely on whoever sets and reads it.
    ''' </summary>
    Public Overridable Property OpretorCode As Integer
        Get
            Return _OpretorCode
        End Get
        Set(ByVal value As Integer)
            _OpretorCode = value
        End Set
    End Property

    Private _OpretorCode As Integer

    ''' <summary>
    ''' Stored exactly as assigned with no DateTimeKind conversion, so callers decide whether this
    ''' is UTC or local time.
    ''' </summary>
    Public Overridable Property TimeCreated As Date
        Get
            Return _TimeCreated
        End Get
        Set(ByVal value As Date)
            _TimeCreated = value
        End Set
    End Property

    ''' <summary>
    ''' A record whose TimeCreated was never set holds the default minimum Date value, so sorting by
    ''' this field places such records first.
    ''' </summary>
    Private _TimeCreated As Date

    Public Overridable Property Task As String
        Get
            Return _Task
        End Get
        Set(ByVal value As String)
            _Task = value
        End Set
    End Property

    Private _Task As String


    ''' <summary>
    ''' Keywords is kept as a single string, and no splitting or separator is applied here, so any
    ''' structure inside it is left to callers.
    ''' </summary>
    Public Overridable Property Keywords As String
        Get
            Return _Keywords
        End Get
        Set(ByVal value As String)
            _Keywords = value
        End Set
    End Property

    Private _Keywords As String


    ''' <summary>
    ''' Held independently of ComputerCode; nothing here keeps the two consistent.
    ''' </summary>
    Public Overridable Property Computer As String
        Get
            Return _Computer
        End Get
        Set(ByVal value As String)
            _Computer = value
        End Set
    End Property

    Private _Computer As String


    Public Overridable Property EventData As String
        Get
            Return _EventData
        End Get
        Set(ByVal value As String)
            _EventData = value
        End Set
    End Property

    ''' <summary>
    ''' The event payload is opaque text: no format, encoding or length limit is enforced, so large
    ''' payloads are serialized in full.
    ''' </summary>
    Private _EventData As String
    ''' <summary>
    ''' Set independently of TimeCreated. Nothing enforces that this comes after the event time.
    ''' </summary>
    Public Overridable Property CreateDateTime As DateTime
        Get
            Return _CreateDateTime
        End Get
        Set(value As DateTime)
            _CreateDateTime = value
        End Set
    End Property

    ''' <summary>
    ''' In Visual Basic, DateTime and Date are the same type, so this field compares directly with
    ''' TimeCreated without any conversion.
    ''' </summary>
    Private _CreateDateTime As DateTime
End Class
