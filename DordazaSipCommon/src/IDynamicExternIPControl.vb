''' <summary>
''' Dynamic external IP service that adds an Integer check interval and read-only address text to
''' the inherited Enable switch.
''' </summary>
Public Interface IDynamicExternIPControl
    Inherits IExternalIPServiceControl

    Property DynamicExternIPCheckInterval() As Integer

    ReadOnly Property ExternalIPAddressString() As String

End Interface
