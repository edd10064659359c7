''' <summary>
''' Page class with no code-behind logic.
''' </summary>
Public Class UserCallDetailCollect
    Inherits System.Web.UI.Page

End Class
