' Sends a board message from a caller to one named callee or to all users, chosen by the
' calling-type list, and shows the message id returned.
Imports Dordaza.WebSite.Client
Public Class BoardMessageList
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Protected Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Value 0 sends to a single callee, 1 sends to every user and any other value sends
        ' nothing.
        Select Case ddCallingType.SelectedValue
            Case 0  'Single user board message
                ' Only the callee is checked, and only for being empty after trimming; the
                ' untrimmed text is what gets sent.
                Dim validCallee As Boolean = Not String.IsNullOrEmpty(txtCallee.Text.Trim())

                If validCallee = False Then
                    lblMessage.Text = "错误： 被叫用户名不能为空"
                    Exit Sub
                End If

                Dim msgId As Guid = MessageSystemFactory.GetInstance.SendMessage(txtCaller.Text, txtCallee.Text, txtBoardMessage.Text)
                lblMessage.Text = "发送成功 : MsgId=" + msgId.ToString

            Case 1  'All users board message
                Dim msgId As Guid = MessageSystemFactory.GetInstance.SendAllUsersMessage(txtCaller.Text, txtBoardMessage.Text)
                lblMessage.Text = "发送成功 : MsgId=" + msgId.ToString

            Case Else

        End Select
    End Sub
End Class
