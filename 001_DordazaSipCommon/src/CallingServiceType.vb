<Serializable()> _
Public Enum CallingServiceType
    ''' <summary>
    ''' Values are explicit and not in declaration order. 0, the default, is no named member.
    ''' </summary>
    SipDomain = 3
    DomesticPSTN = 1
    InternationalPSTN = 2
    Unknown = 500
End Enum
