' Shows dialog sessions in a grid and puts the localized Confirm text in a field the markup can
' read. Load hands the request to NoRunService.aspx when the service is unavailable. For each
' bound data row whose session status is not Connected, the disconnect link is disabled and its
' client click script is cleared.
Imports System.Web.UI.WebControls
Imports Dordaza.WebSite.Client
Imports Dordaza.Sip.Common

Public Class OnlineDialog
    Inherits System.Web.UI.Page
    Protected Friend Confirm As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Service.IsAvailable Then
            Server.Transfer("NoRunService.aspx", False)
        End If
        Confirm = GetLocalResourceObject("Confirm")
    End Sub

    Protected Sub DialogGridView_RowDataBound(sender As Object, e As GridViewRowEventArgs) Handles DialogGridView.RowDataBound
        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim dialog As DialogSessionBaseData = e.Row.DataItem
            ' A row with no data item keeps its link enabled.
            If Nothing IsNot dialog AndAlso dialog.Status <> DialogStatus.Connected Then
                Dim link As LinkButton = e.Row.FindControl("DisconnectionLinkButton")
                link.Enabled = False
                link.OnClientClick = ""
            End If

        End If
    End Sub
End Class
