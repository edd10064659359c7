' Page whose only logic sends the request to NoRunService.aspx, dropping form and query values,
' when the service is unavailable.
Imports Dordaza.WebSite.Client

Partial Public Class IncomingDomain
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Service.IsAvailable = False Then
            Server.Transfer("NoRunService.aspx", False)
        End If
    End Sub

End Class
