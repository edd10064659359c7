Public Enum CallingWay

    ''' <summary>
    ''' Caller is 0, so an unset field reads as Caller.
    ''' </summary>
    Caller

    Called

End Enum
