' Takes a product ID from the user, stores it trimmed in session under "ProductId", and redirects
' to gate.aspx, which reads that value back to activate.
Imports System
Imports System.Data.SqlClient
Imports Dordaza.Sip.Common

Partial Public Class InputLicense
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Stays False unless ProvisoInfoSystem reports IsExpress during this load.
    ''' </summary>
    Public IsExpress As Boolean = False
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim proviso As New ProvisoInfoSystem
        If proviso.IsExpress Then
            IsExpress = True
        End If
 
    End Sub

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Session("ProductId") = txtproductId.Text.Trim()
        Response.Redirect("gate.aspx")
    End Sub
End Class
