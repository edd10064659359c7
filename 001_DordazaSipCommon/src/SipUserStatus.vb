<Serializable()> _
Public Enum SipUserStatus

    ''' <summary>
    ''' Paused is 0, so an unset status reads as Paused.
    ''' </summary>
    Paused

    Actived
End Enum
