' Runs a settings page that chooses how the external IP address is obtained: by periodic automatic
' checking, from a fixed static address, through UPnP on a router, or a fourth choice whose save
' turns the service off. The drop-down's value picks one of four MultiView views, and activating a
' view loads that mode's stored settings into its fields. Save buttons write the active view's
' settings, then store the mode and the enabled flag. Reload buttons discard edits by returning to
' the stored mode. Results and errors appear in lblMessage, which is cleared on every request.
Imports Dordaza.Sip.Common

Public Class ExternIPManager
    Inherits System.Web.UI.Page

    Protected WithEvents DropDownList1 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents MultiView1 As Global.System.Web.UI.WebControls.MultiView
    Protected WithEvents View1 As Global.System.Web.UI.WebControls.View
    Protected WithEvents Localize1 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Localize2 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Localize3 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Label19 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblExtranIPAddress As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label20 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtCheckTime As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RangeValidator2 As Global.System.Web.UI.WebControls.RangeValidator
    Protected WithEvents Button11 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents Button12 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents View2 As Global.System.Web.UI.WebControls.View
    Protected WithEvents Localize7 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Localize8 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Localize9 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Label13 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtStaticExternIPAddress As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RegularExpressionValidator1 As Global.System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents Button5 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents Button6 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents View3 As Global.System.Web.UI.WebControls.View
    Protected WithEvents Localize4 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Localize5 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Localize6 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtUPnPRouteIPAddress As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents RegularExpressionValidator2 As Global.System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents Label9 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkSignPort As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Label10 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkMediaPort As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Label11 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblUPnPExternIP As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Button7 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents Button8 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents View4 As Global.System.Web.UI.WebControls.View
    Protected WithEvents Localize10 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Localize11 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Localize12 As Global.System.Web.UI.WebControls.Localize
    Protected WithEvents Button9 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents Button10 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lblMessage As Global.System.Web.UI.WebControls.Label

    ''' <summary>
    ''' Supplies the shared service mode and enabled flag; a new factory object is created with each
    ''' page instance.
    ''' </summary>
    Private _factory As New ExternIPFactoryServiceSystemFactory

#Region "Page"

    ''' <summary>
    ''' Clearing lblMessage first means a message shows only on the request that set it. On
    ''' postbacks the active view and field values come back from view state, so stored settings are
    ''' loaded only on the first request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        lblMessage.Text = ""
        If Not IsPostBack Then
            showDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Reads the stored mode, shows it in the drop-down and switches to its view, whose Activate
    ''' handler fills the fields. Any failure reading the settings becomes a failure message instead
    ''' of an error page. The reload buttons also call this, so unsaved edits are lost and the page
    ''' may jump to a different view than the one being edited.
    ''' </summary>
    Private Sub showDisplay()
        Try
            Dim mode As ExternIPModeType = _factory.GetInstance.SelectExternIPServiceMode

            ' The mode must match an item value in the drop-down, or setting SelectedValue throws
            ' and the Catch reports it.
            Me.DropDownList1.SelectedValue = mode

            ' Leaving the active view first makes SelectView raise Activate even when the stored
            ' mode's view is already active, so its fields are reloaded.
            MultiView1.ActiveViewIndex = -1
            SelectView(mode)

        Catch ex As Exception
            Me.lblMessage.Text = "失败:" & ex.Message
        End Try
    End Sub


    ''' <summary>
    ''' Picks what to write by ActiveViewIndex (0 is View1), not by the drop-down. Per-mode values
    ''' are written before the mode and the enabled flag. The view is then reloaded from the store,
    ''' so the page shows what was actually kept, such as the current external address. Returning
    ''' early on invalid input leaves the store untouched and lets the validators show their
    ''' messages.
    ''' </summary>
    Private Sub Save()
        If Not IsValid Then Return

        Try
            Dim activeIndex As Integer = MultiView1.ActiveViewIndex
            Select Case activeIndex
                Case 0
                    Dim dynamicFactory As New DynamicExternIPSystemFactory
                    ' RangeValidator2 guards this text. If it is not a whole number, CInt throws
                    ' before anything for this save is stored, and the Catch reports the failure.
                    dynamicFactory.GetInstance.DynamicExternIPCheckInterval = CInt(txtCheckTime.Text)
                    _factory.GetInstance.SelectExternIPServiceMode = ExternIPModeType.AutoCheck
                    _factory.GetInstance.Enable = True

                    showView1()
                Case 1
                    Dim staticFactory As New StaticExternalIPSystemFactory
                    staticFactory.GetInstance.ExternalIPAddressString = Me.txtStaticExternIPAddress.Text
                    _factory.GetInstance.SelectExternIPServiceMode = ExternIPModeType.Static
                    _factory.GetInstance.Enable = True

                    showView2()
                Case 2
                    Dim upnpFactory As New UPnPExternalIPSystemFactory
                    upnpFactory.GetInstance.RouteIPAddressString = Me.txtUPnPRouteIPAddress.Text
                    upnpFactory.GetInstance.CanMappingSignallingPort = Me.chkSignPort.Checked
                    upnpFactory.GetInstance.CanMappingMediaPort = Me.chkMediaPort.Checked
                    _factory.GetInstance.SelectExternIPServiceMode = ExternIPModeType.UPnP
                    _factory.GetInstance.Enable = True

                    showView3()
                ' Only turns the service off. The stored mode and the other modes' settings stay
                ' as they were, so the next load still opens the last saved mode's view.
                Case 3
                    _factory.GetInstance.Enable = False
                Case 4
                    _factory.GetInstance.Enable = False
            End Select
            Me.lblMessage.Text = "保存成功"
        Catch ex As Exception
            Me.lblMessage.Text = "失败:" & ex.Message
        End Try
    End Sub


    Protected Sub MultiView1_ActiveViewChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiView1.ActiveViewChanged


    End Sub

    Protected Sub DropDownList1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DropDownList1.SelectedIndexChanged
        ' Example: choosing the item whose value is "3" shows View3, the UPnP view, at
        ' ActiveViewIndex 2, which is the index Save later matches. Switching here stores nothing
        ' until a save button is pressed.
        Dim index As Integer = CInt(Me.DropDownList1.SelectedValue)
        SelectView(index)
    End Sub

    ''' <summary>
    ''' Maps values 1 to 4 onto View1 to View4. Any other value leaves the active view unchanged,
    ''' which after showDisplay's reset to -1 means no view is shown.
    ''' </summary>
    Private Sub SelectView(ByVal index As Integer)
        Select Case index
            Case 1
                MultiView1.SetActiveView(View1)
            Case 2
                MultiView1.SetActiveView(View2)
            Case 3
                MultiView1.SetActiveView(View3)
            Case 4
                MultiView1.SetActiveView(View4)

        End Select
    End Sub

#End Region


#Region "VIEW1"

    ''' <summary>
    ''' Each of these handlers loads its mode's fields when its view becomes the active one. View4
    ''' has no fields and no handler.
    ''' </summary>
    Private Sub View1_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles View1.Activate
        showView1()
    End Sub

    Private Sub View2_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles View2.Activate
        showView2()
    End Sub

    Private Sub View3_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles View3.Activate
        showView3()
    End Sub

    ''' <summary>
    ''' The address last found by the automatic check is shown as read-only text, and the check
    ''' interval as editable text. The integer interval is converted to text implicitly.
    ''' </summary>
    Private Sub showView1()
        Dim dynamicFactory As New DynamicExternIPSystemFactory

        Me.lblExtranIPAddress.Text = dynamicFactory.GetInstance.ExternalIPAddressString
        Me.txtCheckTime.Text = dynamicFactory.GetInstance.DynamicExternIPCheckInterval


    End Sub

    Private Sub showView2()
        Dim staticFactory As New StaticExternalIPSystemFactory
        Me.txtStaticExternIPAddress.Text = staticFactory.GetInstance.ExternalIPAddressString
    End Sub


    ''' <summary>
    ''' The router address and both port-mapping flags are editable. The external address reported
    ''' through UPnP is only displayed.
    ''' </summary>
    Private Sub showView3()
        Dim upnpFactory As New UPnPExternalIPSystemFactory
        Me.txtUPnPRouteIPAddress.Text = upnpFactory.GetInstance.RouteIPAddressString
        Me.lblUPnPExternIP.Text = upnpFactory.GetInstance.ExternalIPAddressString

        Me.chkSignPort.Checked = upnpFactory.GetInstance.CanMappingSignallingPort
        Me.chkMediaPort.Checked = upnpFactory.GetInstance.CanMappingMediaPort
    End Sub
#End Region


    ''' <summary>
    ''' Save and reload buttons come in pairs. Button11, Button5, Button7 and Button9 save;
    ''' Button12, Button6, Button8 and Button10 reload the stored state.
    ''' </summary>
    Protected Sub Button11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.Click
        Save()
    End Sub

    Protected Sub Button12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button12.Click
        showDisplay()
    End Sub

    Protected Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        Save()
    End Sub

    Protected Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        showDisplay()
    End Sub

    Protected Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        Save()
    End Sub

    Protected Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        showDisplay()
    End Sub

    Protected Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        Save()
    End Sub

    ''' <summary>
    ''' Like the other reload buttons, this also resets the drop-down to the stored mode.
    ''' </summary>
    Protected Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        showDisplay()
    End Sub
End Class
