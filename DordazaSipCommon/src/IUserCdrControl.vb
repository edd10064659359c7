' Queries call detail records for one user or one user group over a start and stop time window.
' The list methods page with startRowIndex and maximumRows. Each list method has a count method
' that takes the same filters without the paging values, so a caller can size a pager. The report
' methods return report data objects, and DeleteCDR takes a cutoff date.
Imports System.Collections.Generic
Public Interface IUserCdrControl

    ''' <summary>
    ''' callway selects the direction of the calls; CallingWay.NoAppoint covers calls both made and
    ''' received.
    ''' </summary>
    Function GetUserCdr(ByVal userId As Identify, ByVal callingtype As CallingType, ByVal startTime As Date, ByVal stopTime As Date, ByVal startRowIndex As Integer, ByVal maximumRows As Integer, ByVal callway As CallingWay) As IList(Of UserCallDetailData)

    Function GetUserCdrCount(ByVal userId As Identify, ByVal callingtype As CallingType, ByVal startTime As Date, ByVal stopTime As Date, ByVal callway As CallingWay) As Integer

    Function GetUserGroupCdr(ByVal userGroupId As Identify, ByVal startTime As Date, ByVal stopTime As Date, ByVal startRowIndex As Integer, ByVal maximumRows As Integer) As IList(Of UserCallDetailData)

    Function GetUserGroupCdrReport(ByVal userGroupId As Identify, ByVal startTime As Date, ByVal stopTime As Date) As CdrGroupReportData

    Function GetUserCdrReport(ByVal userId As Identify, ByVal callingtype As CallingType, ByVal startTime As Date, ByVal stopTime As Date) As CdrUserReportData

    Function GetUserGroupCdrCount(ByVal userGroupId As Identify, ByVal startTime As Date, ByVal stopTime As Date) As Integer

    Sub DeleteCDR(ByVal beforeDateTime As Date)


End Interface
