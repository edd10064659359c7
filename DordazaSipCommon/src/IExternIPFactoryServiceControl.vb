''' <summary>
''' Turns external IP handling on or off and selects which ExternIPModeType service is used.
''' </summary>
Public Interface IExternIPFactoryServiceControl
    Property Enable() As Boolean
    Property SelectExternIPServiceMode() As ExternIPModeType
End Interface
