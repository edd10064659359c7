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
    ' Names the web client uses for SipUser, InboundDomain, OutboundDomain and AS.
    User = 0
    Enterprise = 1
    [Operator] = 2
    Road = 3
    ' Names the HSS accounting records use for their codes 1 to 4.
    Method = 1
    [Get] = 2
    Subscribe = 3
    [Let] = 4
End Enum
