' Facade over one shared UserSystem that adds, updates, deletes and looks up users. It converts
' between plain User records and SipUser wrappers, which are built as SipUser(UserInfo(User)).
Imports Dordaza.Sip.Common

Public Class Users
    Private Shared _worker As New UserSystem
    Public Function GetUserList() As IList(Of User)
        Return _worker.Users
    End Function


    Public Function AddUser(ByVal user As SipUser) As SipUser
        Dim processControl As IWorkerProcessControl = WorkerProcessFactory.GetInstance()
        Dim genericData As GenericData = processControl.GetGenericData()
        ' The address of record becomes the user name, then '@', then the domain from the worker
        ' process's generic data. The underlying User is then added, and the stored result is
        ' wrapped again.
        user.AddressOfRecord = user.UserName & "@" & genericData.domain

        Return New SipUser(New UserInfo(AddUser(user.UserInfo.User)))
    End Function

    Public Function AddUser(ByVal user As User) As User

        Return _worker.AddUser(user)

    End Function


    Public Sub Update(ByVal user As User)
        _worker.UpdateUser(user)
    End Sub

    Public Sub Delete(ByVal user As User)
        _worker.DelUser(user.UserId)
    End Sub
    Public Sub Update(ByVal user As SipUser)
        ' SipUser changes are persisted through the account itself, not through the worker.
        user.Update()
    End Sub

    Public Sub Delete(ByVal user As SipUser)
        _worker.DelUser(user.Id)
    End Sub

    Public Function GetUser(ByVal userName As String) As SipUser
        Dim u As User = _worker.GetUser(userName)
        ' An unknown name returns Nothing instead of an empty wrapper.
        If u Is Nothing Then Return Nothing
        Return New SipUser(New UserInfo(u))
    End Function

    Public Function GetUser(ByVal userId As Identify) As SipUser
        Dim u As User = _worker.GetUser(userId)
        If u Is Nothing Then Return Nothing
        Return New SipUser(New UserInfo(u))
    End Function


End Class
