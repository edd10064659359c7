<Serializable()> _
Public Enum DialogStatusCode
    ''' <summary>
    ''' Members count up from 0. Initialize, Early and Confirmed match DialogStatus by number.
    ''' Timout is 3, where DialogStatus has Terminated.
    ''' </summary>
    Initialize
    ' Summary:
    ' When Blmt receives or sends the first SIP INVITE Transactioin, the session
    ' Status is Early (100 - 199).
    Early
    ' Summary:
    ' When Blmt receives or sends the first SIP 200 Transactioin, the session Status
    ' is Confirmed.
    Confirmed
    ' Summary:
    ' The session has been terminated caused Early overtime.
    Timout
    ' Summary:
    ' The session was canceled.
    Cancel
    ' Summary:
    ' The session was Terminated.
    Shutdown
    ' Summary:
    ' The session was Terminated because of BYE.
    BYE
    ' Summary:
    ' The session was Terminated because on some reason contact failed.
    CallingFail
    ' Summary:
    ' The session is half calling because of PSTN that only has inbound/onbound service.
    HalfCalling
End Enum
