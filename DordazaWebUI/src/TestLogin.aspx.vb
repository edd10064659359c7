''' <summary>
''' Page class with no code-behind logic.
''' </summary>
Public Class TestLogin
    Inherits System.Web.UI.Page

End Class
