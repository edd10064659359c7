Partial Public Class ClientGuide
    Inherits System.Web.UI.Page

End Class
