''' <summary>
''' Page that other pages transfer to when Service.IsAvailable is false.
''' </summary>
Public Class NoRunService
    Inherits System.Web.UI.Page

End Class
