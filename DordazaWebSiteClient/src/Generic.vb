Imports Dordaza.Sip.Common

''' <summary>
''' The SIP server's generic data, read and saved through its worker process.
''' </summary>
Public Class Generic
    Public Function GetData() As GenericData
        Return WorkerProcessFactory.GetInstance().GetGenericData()
    End Function

    Public Sub SetData(ByVal data As GenericData)
        WorkerProcessFactory.GetInstance().SetGenericData(data)
    End Sub
End Class
