' Shows and edits one user record through a form view and its object data source, reporting insert
' and update results in a label with localized text. Each load first transfers to a fallback page
' when the service is unavailable.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Dordaza.Sip.SystemFrameworks

Partial Class UserDetail
    Inherits System.Web.UI.Page
    Protected Confirm As String
    ''' <summary>
    ''' Turns an empty string into a non-breaking space so blank fields still render; VB compares
    ''' Nothing as equal to String.Empty, so Nothing maps to the space too.
    ''' </summary>
    Public Function GetNullString(ByVal str As String) As String
        If str = String.Empty Then
            str = "&nbsp;"
        End If
        Return str
    End Function
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not WebSite.Client.Service.IsAvailable Then
            Server.Transfer("NoRunService.aspx", False)
        End If
        ' Applied only on the first request, so a later postback keeps whatever mode the form view
        ' has reached.
        If Me.Page.IsPostBack = False AndAlso Request("Mode") = "Insert" Then
            FormView1.DefaultMode = FormViewMode.Insert
        End If
        Confirm = GetLocalResourceObject("Confirm")
    End Sub

    Protected Sub ObjectDataSource1_Inserted(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.ObjectDataSourceStatusEventArgs) Handles ObjectDataSource1.Inserted
        If e.Exception Is Nothing Then
            lblResult.Text = GetLocalResourceObject("AddSucceed")
        Else
            ' Marking the exception handled stops it from propagating, so the page shows the
            ' innermost error's message instead.
            e.ExceptionHandled = True
            lblResult.Text = GetLocalResourceObject("Error") & e.Exception.GetBaseException().Message
        End If
    End Sub

    Protected Sub ObjectDataSource1_Updated(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.ObjectDataSourceStatusEventArgs) Handles ObjectDataSource1.Updated
        Try

            If e.Exception Is Nothing Then
                lblResult.Text = GetLocalResourceObject("UpdateSucceed")
            Else
                e.ExceptionHandled = True
                lblResult.Text = GetLocalResourceObject("Error") & e.Exception.GetBaseException().Message
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
