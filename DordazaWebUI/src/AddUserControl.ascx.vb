' On save, serializes the forwarding checkbox and URI into the user's CallingForward module, then
' creates an account id from a new GUID and stores it under Bank with AccountPolicy 1.
Imports Dordaza.Sip.Common
Imports Dordaza.Sip.SystemFrameworks

Partial Class UserModules_CallForward_AddUserControl
    Inherits Dordaza.WebSite.Client.AddUserModuleUserControl

    Private Shared ser As New Serialize(Of UserConfigScript)()

    Protected Overrides Sub OnInitModule()

    End Sub


    Protected Overrides Sub OnSave(ByVal user As UserInfo)

        Me.Message.Text = "保存用户Id = " & user.UserId.ToString()

        Dim sysScript As New UserConfigScript()
        sysScript.IsTermlessForward = Me.checkTermlessForward.Checked
        ' The sip: prefix is always prepended, so a URI typed with its scheme already would end up
        ' with it twice.
        sysScript.TermlessForwardUri = "sip:" & Me.txtTermlessForwardUri.Text
        user.Modules("CallingForward") = ser.Serialize(sysScript)

        '添加帐户
        Dim account As New Dordaza.WebSite.Client.Bank()
        ' A fresh GUID string is passed on every save.
        Dim aid As Integer = account.CreateAccountId(Guid.NewGuid().ToString())
        user.Modules("Bank") = aid
        user.Modules("AccountPolicy") = 1

    End Sub

    Protected Overrides Function OnValidate() As Boolean

    End Function

End Class
