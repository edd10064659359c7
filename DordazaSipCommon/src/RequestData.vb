''' <summary>
''' Request envelope carrying a serialized payload as a string. Nothing in this class computes
''' or checks Hash or Sign.
''' </summary>
<Serializable()> _
Public Class RequestData

    ''' <summary>
    ''' 请求方法
    ''' </summary>
    ''' <remarks></remarks>
    Public Methed As String
    ''' <summary>
    ''' 版本
    ''' </summary>
    ''' <remarks></remarks>
    Public Version As String
    ''' <summary>
    ''' Body Hash 效验码
    ''' </summary>
    ''' <remarks></remarks>
    Public Hash As String
    ''' <summary>
    ''' 签名
    ''' </summary>
    ''' <remarks></remarks>
    Public Sign As String
    ''' <summary>
    ''' 序列化数据
    ''' </summary>
    ''' <remarks></remarks>
    Public Body As String

End Class

''' <summary>
''' Reply envelope in the same shape, with a numeric StateCode in place of method and version.
''' </summary>
<Serializable()> _
Public Class ResponseData
    ''' <summary>
    ''' 状态码
    ''' </summary>
    ''' <remarks></remarks>
    Public StateCode As Integer
    ''' <summary>
    ''' Body Hash 效验码
    ''' </summary>
    ''' <remarks></remarks>
    Public Hash As String
    ''' <summary>
    ''' 签名 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sign As String
    ''' <summary>
    ''' 序列化数据 
    ''' </summary>
    ''' <remarks></remarks>
    Public Body As String
End Class
