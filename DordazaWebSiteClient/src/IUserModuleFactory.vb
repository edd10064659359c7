' Contract for building the display, add and edit controls for a user, plus deleting a user with a
' Boolean result.
Imports Dordaza.Sip.Common

Public Interface IUserModuleFactory
    Function CreateDisplayUserModule(ByVal user As User) As DisplayUserModuleUserControl
    Function CreateAddUserModule() As AddUserModuleUserControl
    Function CreateEditUserModule(ByVal user As User) As EditUserModuleUserControl
    Function DeleteUser(ByVal user As User) As Boolean
End Interface
