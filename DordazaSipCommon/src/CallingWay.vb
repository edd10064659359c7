Public Enum CallingWay

    ''' <summary>
    ''' Caller is 0, so an unset field reads as Caller.
    ''' </summary>
    Caller

    Called

    ' Names the HSS accounting records use for Caller and Called.
    Consumption = 0
    Receive = 1

    ' No direction: calls made and received.
    NoAppoint = 2

End Enum
