''' <summary>
''' UPnP external IP service: a settable router address, flags for mapping the signalling port and
''' the media port, and a read-only external address.
''' </summary>
Public Interface IUPnPExternalIPControl
    Inherits IExternalIPServiceControl
    Property RouteIPAddressString() As String
    Property CanMappingSignallingPort() As Boolean
    Property CanMappingMediaPort() As Boolean
    ReadOnly Property ExternalIPAddressString() As String

End Interface
