''' <summary>
''' Accounting session states; members take values 0 to 3 in declared order, starting with Early.
''' </summary>
Public Enum AccountSessionStatus
    Early
    Initialized
    Start
    Terminate
End Enum
