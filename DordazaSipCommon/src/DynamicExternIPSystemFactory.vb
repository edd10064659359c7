''' <summary>
''' ServiceSystemFactory bound to IDynamicExternIPControl; it adds no members.
''' </summary>
Public Class DynamicExternIPSystemFactory
    Inherits ServiceSystemFactory(Of IDynamicExternIPControl)
End Class
