' Test page that sends text through the object MessageSystemFactory.GetInstance returns, either to
' one callee or to all users.
Imports Dordaza.WebSite.Client

Partial Public Class MessageTest
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Protected Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The fixed first argument "10000" is passed on every send, and the returned value's text
        ' is shown in lblMessage.
        lblMessage.Text = MessageSystemFactory.GetInstance().SendMessage("10000", txtCallee.Text, txtMessageContent.Text).ToString

    End Sub

    Protected Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        lblMessage.Text = MessageSystemFactory.GetInstance().SendAllUsersMessage("10000", txtBoardMessage.Text).ToString
    End Sub
End Class
