' Abstract base for add-user controls: InitModule, Validate and Save each forward unchanged to a
' MustOverride hook, so every subclass supplies its own setup, validation and filling of a
' UserInfo.
Imports System.Web.UI
Imports Dordaza.Sip.Common

Public MustInherit Class AddUserModuleUserControl
    Inherits UserControl
    Public Sub InitModule()
        OnInitModule()
    End Sub
    Protected MustOverride Sub OnInitModule()
    Public Function Validate() As Boolean
        Return OnValidate()
    End Function
    Protected MustOverride Function OnValidate() As Boolean
    Public Sub Save(ByVal user As UserInfo)
        OnSave(user)
    End Sub
    Protected MustOverride Sub OnSave(ByVal user As UserInfo)
End Class
