''' <summary>
''' Page class with no code-behind logic.
''' </summary>
Public Class TestDB
    Inherits System.Web.UI.Page

End Class
