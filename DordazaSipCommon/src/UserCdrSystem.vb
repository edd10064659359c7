' Pass-through implementation of IUserCdrControl. Each method forwards its arguments unchanged to
' the IUserCdrControl given to the constructor and returns that object's result, with no checks,
' caching or translation of its own. It derives from LifetimeControl, so it can be used wherever
' that base type is expected while the wrapped object does the actual work.
Imports System.Collections.Generic
Public Class UserCdrSystem

    Inherits LifetimeControl
    Implements IUserCdrControl

    ''' <summary>
    ''' Worker that receives every forwarded call.
    ''' </summary>
    Dim _work As IUserCdrControl

    ''' <summary>
    ''' Leaves _work as Nothing, and no member sets it afterwards, so any interface method called on
    ''' an instance built this way throws NullReferenceException.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal work As IUserCdrControl)
        _work = work
    End Sub

    Public Function GetUserGroupCdr(ByVal userGroupId As Dordaza.Sip.Common.Identify, ByVal startTime As Date, ByVal stopTime As Date, ByVal startRowIndex As Integer, ByVal maximumRows As Integer) As System.Collections.Generic.IList(Of UserCallDetailData) Implements IUserCdrControl.GetUserGroupCdr

        ' The paging values are not range-checked here, so a negative index or zero rows reaches
        ' the worker unchanged and the worker's handling decides the result.
        Return _work.GetUserGroupCdr(userGroupId, startTime, stopTime, startRowIndex, maximumRows)
    End Function

    Public Function GetUserGroupCdrCount(ByVal userGroupId As Dordaza.Sip.Common.Identify, ByVal startTime As Date, ByVal stopTime As Date) As Integer Implements IUserCdrControl.GetUserGroupCdrCount
        Return _work.GetUserGroupCdrCount(userGroupId, startTime, stopTime)
    End Function

    Public Function GetUserCdr(ByVal userId As Dordaza.Sip.Common.Identify, ByVal callingType As CallingType, ByVal startTime As Date, ByVal stopTime As Date, ByVal startRowIndex As Integer, ByVal maximumRows As Integer, ByVal callway As CallingWay) As System.Collections.Generic.IList(Of UserCallDetailData) Implements IUserCdrControl.GetUserCdr
        Return _work.GetUserCdr(userId, callingType, startTime, stopTime, startRowIndex, maximumRows, callway)
    End Function

    Public Function GetUserCdrReport(ByVal userId As Dordaza.Sip.Common.Identify, ByVal callingType As Dordaza.Sip.Common.CallingType, ByVal startTime As Date, ByVal stopTime As Date) As Dordaza.Sip.Common.CdrUserReportData Implements IUserCdrControl.GetUserCdrReport
        Return _work.GetUserCdrReport(userId, callingType, startTime, stopTime)
    End Function

    Public Function GetUserGroupCdrReport(ByVal userGroupId As Dordaza.Sip.Common.Identify, ByVal startTime As Date, ByVal stopTime As Date) As Dordaza.Sip.Common.CdrGroupReportData Implements IUserCdrControl.GetUserGroupCdrReport
        Return _work.GetUserGroupCdrReport(userGroupId, startTime, stopTime)
    End Function

    Public Function GetUserCdrCount(ByVal userId As Dordaza.Sip.Common.Identify, ByVal callingType As CallingType, ByVal startTime As Date, ByVal stopTime As Date, ByVal callway As CallingWay) As Integer Implements IUserCdrControl.GetUserCdrCount

        Return _work.GetUserCdrCount(userId, callingType, startTime, stopTime, callway)
    End Function
    ''' <summary>
    ''' Deletion is delegated as well; the cutoff date reaches the worker unchanged.
    ''' </summary>
    Public Sub DeleteCDR(ByVal beforeDateTime As Date) Implements IUserCdrControl.DeleteCDR
        _work.DeleteCDR(beforeDateTime)
    End Sub
End Class
