''' <summary>
''' Injects an IWorkerProcessControl through a write-only property, so the value can be set but not
''' read back.
''' </summary>
Public Interface ISetupWorkerControl
    WriteOnly Property WorkerControl() As IWorkerProcessControl
End Interface
