' Sends the request to NoRunService.aspx whenever the service reports it is unavailable; otherwise
' the page loads normally.
Imports Dordaza.WebSite.Client
Imports Service = Dordaza.WebSite.Client.Service

Partial Public Class Routing
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Service.IsAvailable() Then
            Server.Transfer("NoRunService.aspx", False)
        End If
    End Sub

End Class
