''' <summary>
''' Product activation contract: it reports GetMaxUsers, SurplusDays, activation state and the
''' product id. It activates in one of three ways: by productId, by registering a Customer, or
''' offline, where OffLineActiveRequest returns a request string and OffLineActive takes an
''' activation code string.
''' </summary>
Public Interface IProvisoInfoControl

    Function GetMaxUsers() As Integer
    Function SurplusDays() As Integer
    Function OffLineActive(ByVal activeCodeString As String) As Boolean

    Function OffLineActiveRequest(ByVal productId As String) As String
    Function Active(ByVal productId As String) As Boolean

    Function RegisterAndActive(ByVal cust As Customer) As Boolean
    Function GetComputerCode() As String
    Function GetCurrentActiveCode() As String
    Function IsActived() As Boolean

    ReadOnly Property ProductId() As String
    ReadOnly Property ProvisoInfo() As ProvisoInfoDataV2

    Function IsExpress() As Boolean
End Interface
