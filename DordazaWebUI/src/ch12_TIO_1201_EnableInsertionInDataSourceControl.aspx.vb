' Page class with one empty handler for DetailsView1's page change, which neither cancels nor
' alters paging.
Partial Public Class ch12_TIO_1201_EnableInsertionInDataSourceControl
    Inherits System.Web.UI.Page

    Protected Sub DetailsView1_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.DetailsViewPageEventArgs) Handles DetailsView1.PageIndexChanging

    End Sub
End Class
