''' <summary>
''' RTP relay setting: Auto, on or off, implicitly numbered 0 to 2.
''' </summary>
Public Enum RtpRelayMode
    Auto
    [on]
    off
End Enum
