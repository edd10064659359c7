''' <summary>
''' Service state with two values; StartUp and Stop are aliases of Running (0) and Close (1).
''' </summary>
Public Enum ServiceStatus

    Running

    Close

    StartUp = Running
    [Stop] = Close

End Enum
