' Call-forward implementation of IUserModuleFactory whose add-user method loads
' UserModules\CallForward\AddUserControl.ascx.
Imports Dordaza.WebSite.Client

Public Class CallForwardUserModuleFactory
    Inherits System.Web.UI.UserControl
    Implements IUserModuleFactory

    Public Function CreateAddUserModule() As AddUserModuleUserControl Implements IUserModuleFactory.CreateAddUserModule
        ' LoadControl returns a Control; the implicit conversion to AddUserModuleUserControl fails
        ' at run time if that .ascx does not derive from it.
        Return LoadControl("UserModules\CallForward\AddUserControl.ascx")
    End Function

    Public Function CreateDisplayUserModule(ByVal user As Sip.Common.User) As DisplayUserModuleUserControl Implements IUserModuleFactory.CreateDisplayUserModule

    End Function

    Public Function CreateEditUserModule(ByVal user As Sip.Common.User) As EditUserModuleUserControl Implements IUserModuleFactory.CreateEditUserModule

    End Function

    Public Function DeleteUser(ByVal user As Sip.Common.User) As Boolean Implements IUserModuleFactory.DeleteUser

    End Function
End Class
