Imports System.Net
Imports System.Threading
Imports Dordaza.Sip.SystemFrameworks
Imports Xunit

Public Class FrameworkTests
    <Fact>
    Public Sub NatRoutingItemMatchesItsSubnetOnly()
        Dim item As New NatRoutingItem(1, "10.20.0.0", "255.255.0.0", "10.20.0.1")
        Assert.True(item.Match(IPAddress.Parse("10.20.30.40")))
        Assert.False(item.Match(IPAddress.Parse("10.21.0.1")))
    End Sub

    <Fact>
    Public Sub TripleDESDecryptGivesTheSourceBack()
        Dim des As New TripleDES()
        Dim key As String = "0123456789abcdefghijklmnopq"
        Dim sealed As String = des.Encrypt("licence text", key)
        Assert.NotEqual("licence text", sealed)
        Assert.Equal("licence text", des.Decrypt(sealed, key))
    End Sub

    <Fact>
    Public Sub SerializeRoundTripsAndGivesNothingForBadInput()
        Dim ser As New Serialize(Of List(Of String))()
        Dim text As String = ser.Serialize(New List(Of String) From {"a", "b"})
        Assert.Equal({"a", "b"}, ser.Deserialize(text))
        ' Text that is not valid XML is expected to give Nothing rather than an exception.
        Assert.Null(ser.Deserialize("<not-a-list"))
    End Sub

    <Fact>
    Public Sub BlockingQueueDropsPastItsLimitAndCloseReleasesWaiters()
        Dim queue As New BlockingQueue(Of String)("test", 2)
        queue.Enqueue("a")
        queue.Enqueue("b")
        ' With a limit of 2, the third item is dropped rather than an older one: both earlier
        ' items come out in order, and the next Dequeue finds the queue empty and blocks.
        queue.Enqueue("c")
        Assert.Equal(2, queue.Count)
        Assert.Equal("a", queue.Dequeue())
        Assert.Equal("b", queue.Dequeue())

        ' The sentinel shows the consumer is still blocked after the 200 ms sleep. Close must then
        ' release it with Nothing, and Join(2000) keeps a hung Dequeue from stalling the run.
        Dim result As String = "waiting"
        Dim consumer As New Thread(Sub() result = queue.Dequeue())
        consumer.Start()
        Thread.Sleep(200)
        Assert.Equal("waiting", result)
        queue.Close()
        Assert.True(consumer.Join(2000))
        Assert.Null(result)
    End Sub

    <Fact>
    Public Sub BlockingBoundedQueueHandsItemsToAWaitingConsumerInOrder()
        Dim queue As New BlockingBoundedQueue(Of Integer)(2)
        Dim received As New List(Of Integer)
        ' The consumer starts first, so it is already waiting. received is written only by that
        ' thread and read after Join, and three items passed through a capacity of 2 must still
        ' arrive as 1, 2, 3.
        Dim consumer As New Thread(Sub()
                                       For i As Integer = 1 To 3
                                           received.Add(queue.Dequeue())
                                       Next
                                   End Sub)
        consumer.Start()
        For i As Integer = 1 To 3
            queue.Enqueue(i)
        Next
        Assert.True(consumer.Join(2000))
        Assert.Equal({1, 2, 3}, received)
    End Sub

    <Fact>
    Public Sub SafeAddKeepsTheFirstValue()
        Dim d As New SafeDictionary(Of String, Integer)()
        Assert.Equal(1, d.SafeAdd("k", 1))
        ' SafeAdd returns the value stored under the key, so a second add for "k" returns the
        ' first value, 1, and leaves one entry.
        Assert.Equal(1, d.SafeAdd("k", 2))
        Assert.Equal(1, d.Count)
    End Sub

    <Fact>
    Public Sub SoapBodyBuildsTheEnvelope()
        Dim body As New SoapBody()
        body.CreateBodyEletement("u", "GetExternalIPAddress", "urn:schemas-upnp-org:service:WANIPConnection:1")
        Dim xml As String = body.GetXmlDoc().OuterXml
        Assert.StartsWith("<?xml version=""1.0"" encoding=""utf-8""?><s:Envelope", xml)
        Assert.Contains("s:encodingStyle=""http://schemas.xmlsoap.org/soap/encoding/""", xml)
        Assert.Contains("<s:Body><u:GetExternalIPAddress xmlns:u=""urn:schemas-upnp-org:service:WANIPConnection:1"" /></s:Body>", xml)
    End Sub

    <Fact>
    Public Sub WatchCountsOnlyBetweenStartAndStop()
        Dim watch As New Watch()
        Assert.Equal(0, watch.TotalSeconds)
        watch.Start()
        Thread.Sleep(300)
        watch.Stop()
        Dim total As Double = watch.TotalSeconds
        ' The range of 0.25 to 2 seconds leaves slack around the 300 ms sleep. The later 100 ms
        ' sleep checks that Stop froze the total.
        Assert.InRange(total, 0.25, 2)
        Thread.Sleep(100)
        Assert.Equal(total, watch.TotalSeconds)
    End Sub
End Class
