' Page whose only code transfers to NoRunService.aspx when the service reports it is not
' available.
Imports Dordaza.WebSite.Client

Public Class CdrList
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Service.IsAvailable = False Then
            Server.Transfer("NoRunService.aspx", False)
        End If
    End Sub
End Class
