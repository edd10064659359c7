' Abstract base for user display controls; InitModule passes the User straight to the subclass's
' OnInitModule hook.
Imports System.Web.UI
Imports Dordaza.Sip.Common

Public MustInherit Class DisplayUserModuleUserControl
    Inherits UserControl
    Public Sub InitModule(ByVal user As User)
        OnInitModule(user)
    End Sub
    Protected MustOverride Sub OnInitModule(ByVal user As User)
End Class
