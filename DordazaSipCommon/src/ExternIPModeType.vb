''' <summary>
''' External IP source modes numbered 1 to 4; AutoCheck, Static and UPnP are aliases of the first
''' three.
''' </summary>
<Serializable()> _
Public Enum ExternIPModeType
    DynamicExternIP = 1
    StaticExternalIP = 2
    UPnPExternalIP = 3
    NullExternalIP = 4
    AutoCheck = DynamicExternIP
    [Static] = StaticExternalIP
    UPnP = UPnPExternalIP
End Enum
