' The only code here sends the request to NoRunService.aspx when Service.IsAvailable is false.
Imports Dordaza.WebSite.Client
Public Class OnlineUser
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Service.IsAvailable Then
            Server.Transfer("NoRunService.aspx", False)
        End If

    End Sub

End Class
