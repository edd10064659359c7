<Serializable()> _
Public Enum CallingType
    ''' <summary>
    ''' SipUser is 0, so an unset field reads as SipUser and not as Unknown, which is -1.
    ''' </summary>
    SipUser = 0
    InboundDomain = 1
    OutboundDomain = 2
    [AS] = 3
    AnonymousSipUser = 4
    Unknown = -1
End Enum
