''' <summary>
''' Base contract for the static, dynamic and UPnP external IP services, which all inherit it; its
''' only member is an Enable switch.
''' </summary>
Public Interface IExternalIPServiceControl

    Property Enable() As Boolean
End Interface
