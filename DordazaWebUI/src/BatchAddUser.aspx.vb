' Adds a run of SIP users whose names count up from a numeric starting name, all sharing one
' password.
Imports Dordaza.WebSite.Client

Public Class BatchAddUser
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Protected Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            Dim number As Integer = txtAddUserNumber.Text
            Dim userName As String = txtUserName.Text
            Dim password As String = txtPassword.Text
            ' The starting name must convert to an Integer, so "1000" with a count of 3 adds 1000,
            ' 1001 and 1002.
            Dim beginUserName As Integer = userName

            ' A count of zero or less adds no user yet still shows success; a failure partway
            ' leaves earlier users added.
            For i As Integer = 0 To number - 1
                Dim userData As New SipUserData
                userData.UserName = beginUserName.ToString
                userData.Password = password
                SipUserManager.AddUser(userData)
                beginUserName += 1
            Next

            lblMessage.Text = "添加成功"

        Catch ex As Exception
            lblMessage.Text = ex.Message
        End Try
    End Sub

End Class
