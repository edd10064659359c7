''' <summary>
''' Builds an account expression provider from a string body supplied by the caller.
''' </summary>
Public Interface IAccountExpressionProviderFactory
    Function Create(ByVal body As String) As IAccountExpressionProvider
End Interface
