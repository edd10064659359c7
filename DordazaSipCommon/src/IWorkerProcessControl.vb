''' <summary>
''' Worker process control: read or replace GenericData, query the ServiceStatus, start or close
''' listening, change the password using old, new and confirm values, and read the running time.
''' </summary>
Public Interface IWorkerProcessControl

#Region "Generic Data"

    Function GetGenericData() As GenericData
    Sub SetGenericData(ByVal data As GenericData)

#End Region

    Function GetServiceStatus() As ServiceStatus
    Sub StartListen()
    Sub CloseListen()
    Sub ChangePassword(ByVal oldPassword As String, ByVal newPassword As String, ByVal confirmPassword As String)
    Function GetRunTimeSpan() As TimeSpan
End Interface
