''' <summary>
''' Serializable data object for one item of an account policy: two expression pairs, each a content
''' type plus a body, along with the item id, owning policy id, priority and creation time. Values
''' come either from the parameterless constructor and the property setters, or all at once from the
''' five-argument constructor, which leaves policy id, priority and creation time at their defaults.
''' Equals compares only the item id and the four expression strings. Two items from different
''' policies, or with different priorities, can therefore compare equal.
''' </summary>
<System.Serializable()> _
Public Class AccountPolicyItemData
    Private _accountPolicyDetailId As Integer
    Private _accountExpressionContentType As String
    Private _accountExpressionBody As String
    Private _accountModeExpressionContentType As String
    Private _accountModeExpressionBody As String

    Public Property AccountPolicyId() As Integer
    Public Property Priority() As Integer
    Public Property CreateDateTime() As DateTime
    ''' <summary>
    ''' Exposes the field named _accountPolicyDetailId, which is where the constructor's
    ''' accountPolicyDetailId argument is stored.
    ''' </summary>
    Public Property AccountPolicyItemId() As Integer
        Get
            Return Me._accountPolicyDetailId
        End Get
        Set(ByVal value As Integer)
            Me._accountPolicyDetailId = value
        End Set
    End Property

    Public Property AccountExpressionContentType() As String
        Get
            Return Me._accountExpressionContentType
        End Get
        Set(ByVal value As String)
            Me._accountExpressionContentType = value
        End Set
    End Property

    Public Property AccountExpressionBody() As String
        Get
            Return Me._accountExpressionBody
        End Get
        Set(ByVal value As String)
            Me._accountExpressionBody = value
        End Set
    End Property

    Public Property AccountModeExpressionContentType() As String
        Get
            Return Me._accountModeExpressionContentType
        End Get
        Set(ByVal value As String)
            Me._accountModeExpressionContentType = value
        End Set
    End Property

    Public Property AccountModeExpressionBody() As String
        Get
            Return Me._accountModeExpressionBody
        End Get
        Set(ByVal value As String)
            Me._accountModeExpressionBody = value
        End Set
    End Property

    Public Sub New()

    End Sub

    Public Sub New(ByVal accountPolicyDetailId As Integer, ByVal accountExpressionContentType As String, ByVal accountExpressionBody As String, ByVal accountModeExpressionContentType As String, ByVal accountModeExpressionBody As String)
        _accountPolicyDetailId = accountPolicyDetailId
        _accountExpressionContentType = accountExpressionContentType
        _accountExpressionBody = accountExpressionBody
        _accountModeExpressionContentType = accountModeExpressionContentType
        _accountModeExpressionBody = accountModeExpressionBody
    End Sub


    ''' <summary>
    ''' Nothing gives False. Any object that is not an AccountPolicyItemData makes the assignment to
    ''' target throw an InvalidCastException, which is logged, and the result stays False.
    ''' </summary>
    Public Overloads Overrides Function Equals(ByVal obj As Object) As Boolean
        Dim target As AccountPolicyItemData
        Dim reval As Boolean = False
        Try
            target = obj
            If target IsNot Nothing Then
                ' And is used rather than AndAlso, so every comparison runs. The VB string =
                ' operator treats Nothing and an empty string as equal, so an unset expression
                ' matches an empty one.
                If target.AccountExpressionBody = AccountExpressionBody And target.AccountExpressionContentType = AccountExpressionContentType And target.AccountModeExpressionBody = AccountModeExpressionBody And target.AccountModeExpressionContentType = AccountModeExpressionContentType And target.AccountPolicyItemId = AccountPolicyItemId Then
                    reval = True
                End If
            End If

        Catch ex As Exception
            SystemFrameworks.Log.LogError(ex)
        End Try
        Return reval
    End Function

End Class
