Imports Dordaza.Sip.SystemFrameworks
Public Class LifetimeControl
    Inherits MarshalByRefObject

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Returning Nothing gives an unlimited lease, so the object lives until it is explicitly
    ''' disconnected. The concrete type name is logged so that each wrapper can be told apart.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Log.Information("Never Lifetime" & Me.GetType().ToString())
        Return Nothing
    End Function
End Class
