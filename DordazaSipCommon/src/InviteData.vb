''' <summary>
''' Serializable payload carrying a computer code and product id; the two-argument constructor
''' stamps ClientDataTime with the local Now.
''' </summary>
<Serializable()> _
Public Class InviteData
    Public ComputerCode As String
    Public ProductId As String
    Public ClientDataTime As DateTime

    Public Sub New(computerCode As String, productId As String)
        ClientDataTime = Now
        Me.ComputerCode = computerCode
        Me.ProductId = productId
    End Sub

    Public Sub New()

    End Sub
End Class
