' Keeps named text modules in a NameObjectCollectionBase, storing each one as a ModulesItem whose
' Name is the key and whose Body is the text. The default indexer hides the item wrapper: reading
' yields the Body, and writing wraps the string in a fresh ModulesItem. ToString gathers every
' item into an array through GetValues and hands it to a shared Serialize(Of ModulesItem())
' instance.
Imports System.Collections.Specialized
Imports Dordaza.Sip.SystemFrameworks


<Serializable()> _
Public Class ModulesCollection
    Inherits NameObjectCollectionBase
    Private Shared ser As New Serialize(Of ModulesItem())

    Public Sub New()
    End Sub

    Friend Sub Add(item As ModulesItem)
        BaseAdd(item.Name, item)
    End Sub

    Friend Function GetValues() As ModulesItem()
        ' VB array bounds are upper indices, so three items give len 2 and a three-slot array, and
        ' an empty collection gives len -1 and a zero-length array.
        Dim len As Integer = MyBase.BaseGetAllValues().Length - 1
        Dim i As Integer
        Dim item As ModulesItem
        Dim arr As ModulesItem() = New ModulesItem(len) {}

        i = 0

        For Each item In MyBase.BaseGetAllValues()
            arr(i) = item
            i += 1
        Next
        Return arr
    End Function
    Default Public Property Item(key As String) As String
        Get
            Dim o As Object = Me.BaseGet(key)
            ' A missing key returns Nothing instead of throwing.
            If o Is Nothing Then
                Return Nothing
            End If
            Return DirectCast(o, ModulesItem).Body
        End Get
        Set(value As String)

            Me.BaseSet(key, New ModulesItem(key, value))
        End Set
    End Property

    Public Overrides Function ToString() As String
        Dim arr = GetValues()
        Return ser.Serialize(arr)
    End Function
End Class

<Serializable()> _
Public Class ModulesItem
    Public Sub New()
        Me.New("", "")
    End Sub

    Public Sub New(name As String, body As String)
        _name = name
        _body = body
    End Sub

    Private _name As String


    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(value As String)
            _name = value
        End Set
    End Property

    Private _body As String


    Public Property Body() As String
        Get
            Return _body
        End Get
        Set(value As String)
            _body = value
        End Set
    End Property
End Class
