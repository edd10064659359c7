' Shows the product version on a user control and, when licence info reports activation, the
' edition name, buy button and edition-specific limits. Page_Load reads the version from
' Generic.GetData, sets the version label, then branches on ProvisoInfo.VersionType. Each edition
' case fills only its own labels and sets btnBuy visibility.
Imports System.Web.UI.WebControls

Partial Public Class CopyRightUserControl
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim pi As New Dordaza.Sip.Common.ProvisoInfoSystem
        Dim generic As New Dordaza.WebSite.Client.Generic
        Dim genericData As Dordaza.Sip.Common.GenericData
        genericData = generic.GetData


        

        Dim softwareEdition As String = "Version " & genericData.Version

        lblSoftwareEdition.Text = softwareEdition

        ' When not activated, only the version label is set, and the buy button keeps whatever
        ' visibility the markup gives it.
        If pi.IsActived Then

            ' Any unlisted number goes to Case Else and changes nothing. Only Express and Evaluation
            ' show the buy link. Only Express shows the user limit, and only Evaluation the days left.
            Select Case pi.ProvisoInfo.VersionType
                Case Dordaza.Sip.Common.VersionType.Express
                    lblSoftwareEdition.Text = softwareEdition
                    lblVersionType.Text = GetLocalResourceObject("lblVersionType.Express")
                    ' The resource text is joined directly to the number, so a limit of 5 yields
                    ' the prefix followed by 5 with no separator added here.
                    lblMaxUsers.Text = GetLocalResourceObject("lblMaxUsers") & pi.ProvisoInfo.MaxUsers
                    btnBuy.Visible = True

                Case Dordaza.Sip.Common.VersionType.Evaluation
                    lblDays.Text = GetLocalResourceObject("SurplusDays") & pi.SurplusDays
                    lblVersionType.Text = GetLocalResourceObject("lblVersionType.Evaluation")
                    btnBuy.Visible = True
                Case Dordaza.Sip.Common.VersionType.Standard
                    lblSoftwareEdition.Text = softwareEdition
                    lblVersionType.Text = GetLocalResourceObject("lblVersionType.Standard")
                    btnBuy.Visible = False
                Case Dordaza.Sip.Common.VersionType.Advanced
                    lblVersionType.Text = GetLocalResourceObject("lblVersionType.Advanced")
                    btnBuy.Visible = False
                Case Dordaza.Sip.Common.VersionType.Economic
                    ' These editions use fixed text rather than local resources, so their labels
                    ' do not change with the page culture.
                    lblVersionType.Text = "经济版"
                    btnBuy.Visible = False
                Case Dordaza.Sip.Common.VersionType.Professional
                    lblVersionType.Text = "专业版"
                    btnBuy.Visible = False
                Case Dordaza.Sip.Common.VersionType.Ultimate
                    lblVersionType.Text = "旗舰版"
                    btnBuy.Visible = False
                Case Else

            End Select
        End If
    End Sub

End Class
