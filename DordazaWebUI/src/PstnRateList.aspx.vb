Imports Dordaza.WebSite.Client

Public Class PstnRateList
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Same check as the other monitor pages. Transfer stops this page before any data binding.
        If Not Service.IsAvailable Then
            Server.Transfer("NoRunService.aspx", False)
        End If

    End Sub
End Class
