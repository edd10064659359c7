''' <summary>
''' Serializable offline message states, implicitly numbered from 0 for Idle to 6 for Terminater.
''' </summary>
<Serializable()> _
Public Enum OffLineMessageStatus

    Idle

    WaitSending

    Sending

    SendFault

    SendTimeout

    SendOK

    Terminater

End Enum
