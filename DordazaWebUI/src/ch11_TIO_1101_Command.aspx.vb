''' <summary>
''' Empty page class that adds nothing to what System.Web.UI.Page provides.
''' </summary>
Public Class ch11_TIO_1101_Command
    Inherits System.Web.UI.Page

End Class
