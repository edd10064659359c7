''' <summary>
''' Accounting session contract: lifecycle calls Init, Start, Stop, Cancel and Close, a read-only
''' id, request and status, and Kill and Release events that pass the session itself.
''' </summary>
Public Interface IAccountSession
    Sub Init()
    Sub Start(ByVal request As AccountingStartRequestData)
    Sub [Stop](ByVal request As AccountingStopRequestData)
    Sub Cancel()
    Sub Close()
    ReadOnly Property SessionId() As String
    Event Kill(ByVal session As IAccountSession)
    ReadOnly Property Request() As AuthorizationRequestData
    ReadOnly Property Status() As AccountSessionStatus
    Event Release(ByVal session As IAccountSession)
End Interface
