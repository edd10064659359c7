''' <summary>
''' Serializable online message states, explicitly numbered 1 to 5, so the value 0 names no member.
''' </summary>
<Serializable()> _
Public Enum OnLineMessageStatus

    Sending = 1

    SendTimeout = 2

    SendFault = 3

    SendOK = 4


    Terminater = 5

End Enum
