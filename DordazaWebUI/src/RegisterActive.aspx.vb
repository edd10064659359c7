Imports Dordaza.Sip.Common

Partial Public Class RegisterActive
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Builds a fresh Customer from the five form fields on each click, so a repeat submit replaces
    ''' the earlier session record instead of merging with it.
    ''' </summary>
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim c As New Customer
        c.CompanyName = txtCompany.Text
        c.UserName = txtUserName.Text
        c.Telephone = txtTelephone.Text
        c.CellPhone = txtCellPhone.Text
        c.Email = txtEmail.Text

        ' The customer record reaches RegisterGate.aspx through the session. Its fields are stored
        ' untrimmed.
        Session("cust") = c
        ' The browser then makes a new request for RegisterGate.aspx in this folder.
        Response.Redirect("RegisterGate.aspx")
    End Sub
End Class
