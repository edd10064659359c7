
''' <summary>
''' Loads or saves the whole GenericData object, or reads and writes one named string value.
''' </summary>
Public Interface IGenericDataProviderControl

    Function Load() As GenericData
    Sub Save(ByVal data As GenericData)
    Function GetNameValue(ByVal name As String) As String
    Sub Save(ByVal name As String, ByVal value As String)

End Interface
