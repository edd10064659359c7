''' <summary>
''' Start/Stop/Init lifecycle contract implemented by a hostable service class.
''' </summary>
Public Interface IWindowsService
    Sub Init()
    Sub Start()
    Sub [Stop]()
End Interface
