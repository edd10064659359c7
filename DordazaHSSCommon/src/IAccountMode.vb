''' <summary>
''' An account mode's only member returns a session worker for that mode.
''' </summary>
Public Interface IAccountMode
    Function GetSessionWorker() As ISessionWorker
End Interface
