' Wraps a shared UserCdrSystem to supply call detail records for users and user groups, either in
' pages, in full, or as summary reports. Each paged fetch pairs with a count method that keeps its
' result in the ASP.NET cache with a ten-second sliding expiry, so repeated count queries while
' paging reach the store less often. The unpaged overloads first count the matching rows, then
' request that many rows starting at index zero.
Imports System.Web
Imports System.Web.Caching
Imports Dordaza.Sip.Common

Public Class UserCallDetails
    ''' <summary>
    ''' Because the field is Shared, one worker serves every instance and every request.
    ''' </summary>
    Private Shared _worker As New UserCdrSystem
    Public Function GetSipUserCDR(ByVal userId As Identify, ByVal callingType As CallingType, _
                               ByVal startTime As Date, ByVal stopTime As Date, _
                               ByVal startRowIndex As Integer, ByVal maximumRows As Integer) As IList(Of UserCallDetailData)


        ' The calling way is fixed to NoAppoint for this paged query.
        Return _worker.GetUserCdr(userId, callingType, startTime, stopTime, startRowIndex, maximumRows, CallingWay.NoAppoint)

    End Function
    Public Function GetSipUserCdrCount(ByVal userId As Identify, ByVal callingType As CallingType, _
                               ByVal startTime As Date, ByVal stopTime As Date, _
                               ByVal startRowIndex As Integer, ByVal maximumRows As Integer) As Integer
        ' This needs a live HTTP request, because the cache is reached through
        ' HttpContext.Current.
        Dim context As HttpContext = HttpContext.Current
        ' The key holds the user, calling type, start time and stop time, and the dates are
        ' turned into text in the current culture.
        Dim cacheKey As String = "SipUserCdrCount:" & userId.ToString() & ";" & callingType & ";" & startTime & ";" & stopTime
        ' On a miss the count is queried and stored at low priority with a ten-second sliding
        ' expiry. When paging through 200 records at 20 per page with clicks less than ten seconds
        ' apart, only the first page queries the count.
        If context.Cache(cacheKey) Is Nothing Then
            Dim rowCount As Integer = _worker.GetUserCdrCount(userId, callingType, startTime, stopTime, CallingWay.NoAppoint)
            context.Cache.Add(cacheKey, rowCount, Nothing, Cache.NoAbsoluteExpiration, New TimeSpan(0, 0, 10), CacheItemPriority.Low, Nothing)
        End If
        Return CInt(context.Cache(cacheKey))

    End Function


    Public Function GetUserGroupCdr(ByVal userGroupId As Identify, _
                                   ByVal startTime As Date, ByVal stopTime As Date, _
                                   ByVal startRowIndex As Integer, ByVal maximumRows As Integer) As IList(Of UserCallDetailData)
        Return _worker.GetUserGroupCdr(userGroupId, startTime, stopTime, startRowIndex, maximumRows)
    End Function
    Public Function GetUserGroupCdrCount(ByVal userGroupId As Identify, _
                                   ByVal startTime As Date, ByVal stopTime As Date) As Integer
        Dim context As HttpContext = HttpContext.Current
        ' A different prefix keeps group counts apart from user counts, even when the ID text
        ' matches.
        Dim cacheKey As String = "GetUserGroupCdrCount:" & userGroupId.ToString() & ";" & startTime & ";" & stopTime
        If context.Cache(cacheKey) Is Nothing Then
            Dim rowCount As Integer = _worker.GetUserGroupCdrCount(userGroupId, startTime, stopTime)
            context.Cache.Add(cacheKey, rowCount, Nothing, Cache.NoAbsoluteExpiration, New TimeSpan(0, 0, 10), CacheItemPriority.Low, Nothing)
        End If
        Return CInt(context.Cache(cacheKey))

    End Function
    Public Function GetUserCdr(ByVal userId As Identify, ByVal callingType As CallingType, _
                               ByVal startTime As Date, ByVal stopTime As Date) As IList(Of UserCallDetailData)
        ' Counting first lets the whole result come back as a single page: with 37 matches, 37
        ' rows are requested from index 0.
        Dim count As Integer = _worker.GetUserCdrCount(userId, callingType, startTime, stopTime, CallingWay.NoAppoint)
        Return _worker.GetUserCdr(userId, callingType, startTime, stopTime, 0, count, CallingWay.NoAppoint)
    End Function

    Public Function GetUserCdr(ByVal userId As Identify, ByVal callingType As CallingType, _
                               ByVal startTime As Date, ByVal stopTime As Date, ByVal callingway As CallingWay) As IList(Of UserCallDetailData)
        ' Same as the overload above, but the caller's calling way is used for both the count and
        ' the fetch.
        Dim count As Integer = _worker.GetUserCdrCount(userId, callingType, startTime, stopTime, callingway)
        Return _worker.GetUserCdr(userId, callingType, startTime, stopTime, 0, count, callingway)
    End Function
    Public Function GetUserGroupCdr(ByVal userGroupId As Identify, _
                                   ByVal startTime As Date, ByVal stopTime As Date) As IList(Of UserCallDetailData)
        ' Group version of the count-then-fetch-all pattern.
        Dim count As Integer = _worker.GetUserGroupCdrCount(userGroupId, startTime, stopTime)
        Return _worker.GetUserGroupCdr(userGroupId, startTime, stopTime, 0, count)
    End Function

    Public Function GetUserCdrReport(ByVal userId As Identify, ByVal callingType As CallingType, _
                       ByVal startTime As Date, ByVal stopTime As Date) As CdrUserReportData
        Return _worker.GetUserCdrReport(userId, callingType, startTime, stopTime)
    End Function

    Public Function GetUserGroupCdrReport(ByVal userGroupId As Identify, _
                       ByVal startTime As Date, ByVal stopTime As Date) As CdrGroupReportData
        Return _worker.GetUserGroupCdrReport(userGroupId, startTime, stopTime)
    End Function
    Public Sub DeleteCDR(ByVal beforeDate As Date)

        ' The cutoff date is handed to the worker, which performs the deletion.
        _worker.DeleteCDR(beforeDate)

    End Sub

End Class
