<Serializable()> _
Public Enum SipUserStatus

    ''' <summary>
    ''' Paused is 0, so an unset status reads as Paused.
    ''' </summary>
    Paused

    Actived

    Active = Actived
    ' Valid and InValid name Actived and Paused where the web client maps a Boolean status.
    Valid = Actived
    InValid = Paused
End Enum
