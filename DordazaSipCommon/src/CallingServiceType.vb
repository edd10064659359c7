<Serializable()> _
Public Enum CallingServiceType
    ''' <summary>
    ''' Values are explicit and not in declaration order. 0, the default, is no named member.
    ''' </summary>
    SipDomain = 3
    DomesticPSTN = 1
    InternationalPSTN = 2
    Unknown = 500
    ' Names the HSS accounting records use for DomesticPSTN, InternationalPSTN, SipDomain and Unknown.
    usage = 1
    balance = 2
    fee = 3
    err = 500
End Enum
