''' <summary>
''' Console host of WatchDogService doing the service manager's part: each line of standard input
''' is a custom command code (150 start watching, 160 eat, 170 stop watching, 180/190 status);
''' end of input stops the service.
''' </summary>
Module Program
    Sub Main()
        Dim service As New WatchDogService()
        service.Init()
        service.Start()
        Dim line As String = Console.ReadLine()
        Do While line IsNot Nothing
            service.CustomCommand(CInt(Val(line)))
            line = Console.ReadLine()
        Loop
        service.Stop()
    End Sub
End Module
