Imports Dordaza.Sip.SystemFrameworks
Public Class LifetimeControl
    Inherits MarshalByRefObject
    Implements IDisposable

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

    ''' <summary>
    ''' Nothing to release: the object lives until it is disconnected. A caller that disposes what
    ''' it creates, as a data source control does, reaches it here through its proxy.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
