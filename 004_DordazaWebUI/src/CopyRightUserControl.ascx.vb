Imports System.Web.UI.WebControls

Partial Public Class CopyRightUserControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim pi As New Dordaza.Sip.Common.ProvisoInfoSystem
        Dim generic As New Dordaza.WebSite.Client.Generic
        Dim send As Dordaza.Sip.Common.GenericData
        send = generic.GetData


        

        ' Set before the activation check, so the version shows even when not activated.
        Dim _lblSoftwareEdition As String = "Version " & send.Version

        lblSoftwareEdition.Text = _lblSoftwareEdition

        ' When not activated, the labels other than the version and the buy link keep their
        ' earlier text.
        If pi.IsActived Then

            ' Any unlisted number goes to Case Else and changes nothing. Only 1 and 2 show the buy
            ' link. Only 1 shows the user limit, and only 2 the days left.
            Select Case pi.ProvisoInfo.VersionType
                Case 1
                    lblSoftwareEdition.Text = _lblSoftwareEdition
                    lblVersionType.Text = GetLocalResourceObject("lblVersionType.Express")
                    lblMaxUsers.Text = GetLocalResourceObject("lblMaxUsers") & pi.ProvisoInfo.MaxUsers
                    btnBuy.Visible = True

                Case 2
                    lblDays.Text = GetLocalResourceObject("SurplusDays") & pi.SurplusDays
                    lblVersionType.Text = GetLocalResourceObject("lblVersionType.Evaluation")
                    btnBuy.Visible = True
                Case 3
                    lblSoftwareEdition.Text = _lblSoftwareEdition
                    lblVersionType.Text = GetLocalResourceObject("lblVersionType.Standard")
                    btnBuy.Visible = False
                Case 4
                    lblVersionType.Text = GetLocalResourceObject("lblVersionType.Advanced")
                    btnBuy.Visible = False
                Case 5
                    lblVersionType.Text = "经济版"
                    btnBuy.Visible = False
                Case 6
                    lblVersionType.Text = "专业版"
                    btnBuy.Visible = False
                Case 7
                    lblVersionType.Text = "旗舰版"
                    btnBuy.Visible = False
                Case Else

            End Select
        End If
    End Sub

End Class
