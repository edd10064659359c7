' Credits a user's bank account from a form: a valid post looks the user up by trimmed name, reads
' the balance, applies the credit, reads the balance again and shows the user name and both
' balances in Panel1. Page load transfers to NoRunService.aspx whenever the service reports it is
' not available.
Imports Dordaza.WebSite.Client

Public Class BankCredit
    Inherits System.Web.UI.Page

    Protected Sub CreditButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreditButton.Click
        ' The validators check the amount here as well, for a post sent without client script.
        If Not Page.IsValid Then Exit Sub
        Try
            Dim userName As String = txtUserName.Text.Trim
            Dim balance As Decimal
            Dim oldBalance As Decimal
            Dim users As New Users

            Dim sipUser As SipUser = users.GetUser(userName)

            If sipUser Is Nothing Then
                ShowMessage(txtUserName.Text.Trim & "," & GetLocalResourceObject("UserNotExist"))
                Exit Sub
            End If

            Dim accountId As Integer = sipUser.BankAccountId

            Dim bank As New Bank
            oldBalance = bank.GetBalance(accountId)
            ' The trimmed amount text is handed straight to Credit; the balances read just before
            ' and after it are what the page shows.
            bank.Credit(accountId, txtAmount.Text.Trim)
            balance = bank.GetBalance(accountId)
            ShowMessage(GetLocalResourceObject("ResultOK"))
            Panel1.Visible = True
            lblUserName.Text = sipUser.UserName
            lblOldBalance.Text = oldBalance
            lblNewBalance.Text = balance

        Catch ex As Exception
            ' Any exception, from the lookup, the balance reads or the credit, is shown only as
            ' its message text.
            lblMessage.Text = ex.Message
        End Try
    End Sub

    Private Sub ShowMessage(ByVal message As String)
        lblMessage.Text = message
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Service.IsAvailable = False Then
            Server.Transfer("NoRunService.aspx", False)
        End If
    End Sub
End Class
