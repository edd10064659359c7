' Loads the menu script name from the page's local resources on every request.
Imports System.Web.UI

Partial Public Class TaskMenu
    Inherits Page

    Protected Friend MenuScriptName As String

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        MenuScriptName = CType(GetLocalResourceObject("MenuScriptName"), String)
    End Sub

End Class
