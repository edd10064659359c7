''' <summary>
''' Three member-less subclasses, each binding ServiceSystemFactory to one external IP control
''' interface.
''' </summary>
Public Class UPnPExternalIPSystemFactory
    Inherits ServiceSystemFactory(Of IUPnPExternalIPControl)
End Class

Public Class StaticExternalIPSystemFactory
    Inherits ServiceSystemFactory(Of IStaticExternalIPControl)


End Class

Public Class ExternIPFactoryServiceSystemFactory
    Inherits ServiceSystemFactory(Of IExternIPFactoryServiceControl)

End Class
