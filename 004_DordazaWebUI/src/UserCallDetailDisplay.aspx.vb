''' <summary>
''' No code-behind logic; the grid and its data source are declared in the designer partial.
''' </summary>
Public Class UserCallDetailDisplay
    Inherits System.Web.UI.Page

End Class
