''' <summary>
''' Authorization reply holding one numeric status, which stays 0 until it is set.
''' </summary>
Public Class AuthorizationResponseData
    Public Status As Integer = 0 '0：未设定，1：账户能力未知，2：无权限，10000：成功
End Class
