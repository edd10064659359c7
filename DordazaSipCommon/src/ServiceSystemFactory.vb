''' <summary>
''' Holds a single instance of T, set with SetInstance and returned by GetInstance. Until it is set,
''' GetInstance returns the default value of T.
''' </summary>
Public Class ServiceSystemFactory(Of T)
    Inherits LifetimeControl

    Private _instance As T


    Public Function GetInstance() As T
        Return _instance
    End Function

    Public Sub SetInstance(ByVal instance As T)
        _instance = instance
    End Sub
End Class
