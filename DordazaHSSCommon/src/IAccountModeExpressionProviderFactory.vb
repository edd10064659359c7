''' <summary>
''' Builds an account mode expression provider from a string body supplied by the caller.
''' </summary>
Public Interface IAccountModeExpressionProviderFactory
    Function Create(ByVal body As String) As IAccountModeExpressionProvider
End Interface
