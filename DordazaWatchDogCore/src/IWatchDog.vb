''' <summary>
''' 看门狗接口
''' </summary>
Public Interface IWatchDog
    Sub Start()
    Sub [Stop]()
    Sub Eat()
    ''' <summary>
    ''' num is passed unchanged to OnSendStatus.
    ''' </summary>
    Sub SendStatusReport(ByVal num As Integer)

End Interface

Public Enum Command
    Start = 150
    Eat = 160
    [Stop] = 170 '临界值 小于这个值的命令, 才进饥饿测试
    StatusReport_Free = 180
    StatusReport_Busy = 190
End Enum
