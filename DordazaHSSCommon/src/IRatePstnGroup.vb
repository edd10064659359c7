''' <summary>
''' Exposes one read-write integer property, RatePstnGroupId.
''' </summary>
Public Interface IRatePstnGroup
    Property RatePstnGroupId() As Integer
End Interface
