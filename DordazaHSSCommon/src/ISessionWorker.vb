''' <summary>
''' Worker contract: Init receives an account session, Start and Stop take the accounting request
''' types, and Kill is a sender/EventArgs event.
''' </summary>
Public Interface ISessionWorker
    Event Kill(ByVal sender As Object, ByVal e As EventArgs)
    Sub Init(ByVal session As IAccountSession)
    Sub Start(ByVal request As AccountingStartRequestData)
    Sub [Stop](ByVal request As AccountingStopRequestData)
    Sub Undo()
    Sub Close()
End Interface
