''' <summary>
''' Static external IP service whose address text can be both read and set.
''' </summary>
Public Interface IStaticExternalIPControl
    Inherits IExternalIPServiceControl
    Property ExternalIPAddressString() As String
End Interface
