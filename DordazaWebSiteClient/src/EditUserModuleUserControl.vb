' Abstract base for edit-user controls: InitModule, Validate and Save each pass their User or
' result unchanged to a MustOverride hook, which every subclass must implement.
Imports System.Web.UI
Imports Dordaza.Sip.Common

Public MustInherit Class EditUserModuleUserControl
    Inherits UserControl
    Public Sub InitModule(ByVal user As User)
        OnInitModule(user)
    End Sub
    Protected MustOverride Sub OnInitModule(ByVal user As User)
    Public Function Validate() As Boolean
        Return OnValidate()
    End Function
    Protected MustOverride Function OnValidate() As Boolean
    Public Sub Save(ByVal user As User)
        OnSave(user)
    End Sub
    Protected MustOverride Sub OnSave(ByVal user As User)
End Class
