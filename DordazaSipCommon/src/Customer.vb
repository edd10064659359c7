''' <summary>
''' Serializable record of a customer's company, contact details, user name and creation time.
''' </summary>
<Serializable()> _
Public Class Customer
    Public CustomerId As Integer
    Public CompanyName As String
    Public UserName As String
    Public Telephone As String
    Public CellPhone As String
    Public Email As String
    Public CreateDateTime As DateTime
End Class
