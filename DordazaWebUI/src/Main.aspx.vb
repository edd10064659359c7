' Page with an empty load handler; each instance constructs a ProvisoInfoSystem field.
Imports Dordaza.Sip.Common


Partial Public Class Main
    Inherits System.Web.UI.Page
    Dim provisoInfo As ProvisoInfoSystem = New ProvisoInfoSystem

    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

End Class
