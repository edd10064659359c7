''' <summary>
''' The grid and its data source are declared in the designer partial and the markup.
''' </summary>
Public Class UserCallDetailDisplay
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The user's id comes as text in the query string; the data source takes an Identify.
    ''' </summary>
    Protected Sub ObjectDataSource1_Selecting(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.ObjectDataSourceSelectingEventArgs) Handles ObjectDataSource1.Selecting
        e.InputParameters("userId") = Dordaza.Sip.Common.Identify.NewIdentify(Request("UserId"))
    End Sub

End Class
