Imports System.IO
Imports System.Net
Imports Dordaza.Sip.SystemFrameworks
Imports Xunit

Public Class EncryptTests
    <Fact>
    Public Sub ProxyEncryptRoundTripsAndSkipsWhiteListedAddresses()
        ' Path.GetTempFileName creates an empty file. Deleting it makes WhiteIpListXml start with
        ' no saved list, which the next test expects to give a count of 0.
        Dim file As String = Path.GetTempFileName()
        IO.File.Delete(file)
        Dim encrypt As New ProxyEncrypt("k3y", New WhiteIpListXml(file))
        Dim source As Byte() = {1, 2, 3, 4, 200}
        Dim sealed As Byte() = encrypt.Encrypt(source)

        Assert.True(encrypt.IsEncrypt)
        Assert.NotEqual(source, sealed)
        Assert.Equal(source, encrypt.Decrypt(sealed))
        Assert.False(encrypt.InNotEncryptRegion(New IPEndPoint(IPAddress.Loopback, 5060)))
        encrypt.Add(IPAddress.Loopback)
        Assert.True(encrypt.InNotEncryptRegion(New IPEndPoint(IPAddress.Loopback, 5060)))
        Assert.False(encrypt.InNotEncryptRegion(New IPEndPoint(IPAddress.Parse("10.1.2.3"), 5060)))
    End Sub

    <Fact>
    Public Sub WhiteIpListXmlIsKeptAcrossReload()
        Dim file As String = Path.GetTempFileName()
        IO.File.Delete(file)
        Dim list As New WhiteIpListXml(file)
        Assert.Equal(0, list.Count)
        list.Add(IPAddress.Parse("192.0.2.7"))
        list.Add(IPAddress.Parse("192.0.2.8"))

        ' A new instance on the same path sees both addresses, so Add must write the list to the
        ' file. The check after Remove shows that removal is written too.
        Dim reloaded As New WhiteIpListXml(file)
        Assert.Equal(2, reloaded.Count)
        Assert.True(reloaded.Match(IPAddress.Parse("192.0.2.8")))
        reloaded.Remove(IPAddress.Parse("192.0.2.8"))
        Assert.False(New WhiteIpListXml(file).Match(IPAddress.Parse("192.0.2.8")))
    End Sub
End Class
