''' <summary>
''' Wraps an integer id in a serializable object whose hash code and equality come from that integer
''' alone, so two instances with the same Id compare equal. A shared Empty instance with Id 0 is
''' returned when a string cannot be parsed.
''' </summary>
<Serializable()> _
Public Class Identify

    Private Const EmptyDefaultValue As Integer = 0

    Private Shared _empty As Identify = New Identify(EmptyDefaultValue)

    Public Shared ReadOnly Property Empty As Identify
        Get
            Return _empty
        End Get
    End Property


    Public Shared Function NewIdentify(id As Integer) As Identify
        Return New Identify(id)


    End Function
    ''' <summary>
    ''' Integer.TryParse decides the result: "42" gives a new Identify with Id 42, while "abc" or
    ''' Nothing return the shared Empty, which then equals any Identify whose Id is 0.
    ''' </summary>
    Public Shared Function NewIdentify(id As String) As Identify
        Dim i As Integer
        If Integer.TryParse(id, i) Then
            Return New Identify(i)
        Else
            Return Empty
        End If
    End Function

    Public Sub New(id As Integer)
        _Id = id
    End Sub

    Public Sub New()

    End Sub

    Private _Id As Integer

    Public Property Id() As Integer
        Get
            Return _Id
        End Get
        Set(value As Integer)
            _Id = value
        End Set
    End Property


    Public Overrides Function ToString() As String
        Return _Id.ToString()
    End Function

    Public Overrides Function GetHashCode() As Integer
        Return _Id.GetHashCode()
    End Function

    ''' <summary>
    ''' Equality goes through GetHashCode, which is the Integer's own hash. A non-Identify argument
    ''' fails the cast and a Nothing argument fails on the call; both are caught and return False.
    ''' </summary>
    Public Overrides Function Equals(obj As Object) As Boolean
        Dim f As Boolean = False
        Try
            Dim id As Identify = CType(obj, Identify)
            If id.GetHashCode() = Me.GetHashCode() Then
                f = True
            End If
        Catch ex As Exception

        End Try

        Return f
    End Function
End Class
