Imports System.Text

''' <summary>
''' XOR of each byte with the key's bytes in turn; applying it twice gives the source back.
''' </summary>
Public Class XorEncrypt
    Private _key As Byte()

    Public Sub New(ByVal key As String)
        _key = Encoding.UTF8.GetBytes(key)
    End Sub

    Public Function Encrypt(ByVal buf As Byte()) As Byte()
        Dim ret(buf.Length - 1) As Byte
        For i As Integer = 0 To buf.Length - 1
            ret(i) = buf(i) Xor _key(i Mod _key.Length)
        Next
        Return ret
    End Function

    Public Function Decrypt(ByVal buf As Byte()) As Byte()
        Return Encrypt(buf)
    End Function
End Class
