''' <summary>
''' SIP transport choice: UDP, TCP or TLS, implicitly numbered 0 to 2.
''' </summary>
Public Enum SipProtocolType
    UDP
    TCP
    TLS
End Enum
