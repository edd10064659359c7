' Serializable pair of calling types, one for the caller and one for the called party.
Imports Dordaza.Sip.Common

<Serializable()> _
Public Class SimpleAccountExpressionData
    Public CallerType As CallingType
    Public CalledType As CallingType
End Class
