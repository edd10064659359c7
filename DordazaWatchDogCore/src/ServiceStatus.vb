''' <summary>
''' The SIP server's state as the status report commands give it (180 and 190).
''' </summary>
Public Enum ServiceStatus
    Sip_Running = Command.StatusReport_Free
    Sip_NotRunning = Command.StatusReport_Busy
End Enum
