''' <summary>
''' Base factory that builds one T the first time GetInstance runs and returns that same object on
''' later calls to the same factory instance. The subclass builds the object in GetNewInstance,
''' which receives the type chosen from the DatabaseType app setting.
''' </summary>
Public MustInherit Class DatabaseTypeFactory(Of T)
    Private _instance As T = Nothing

    Protected MustOverride Function GetNewInstance(ByVal dbtype As DatabaseType) As T

    Protected Shared Function GetDatabaseType() As DatabaseType
        Dim setting = ApplicationConfiguration.GetAppSettings("DatabaseType")

        Select Case setting
            Case "MSSQL"
                Return DatabaseType.MSSQL
            Case "SQLite"
                Return DatabaseType.SQLite
            Case "XML"
                Return DatabaseType.XML
            Case Else
                Return DatabaseType.UNKNOWN
        End Select
    End Function


    Public Function GetInstance() As T
        If Not _instance Is Nothing Then Return _instance
        Dim type As DatabaseType = GetDatabaseType()
        ' An unrecognised setting throws before anything is cached, so a later call reads the
        ' setting again.
        If type = DatabaseType.UNKNOWN Then Throw New System.Exception("错误的数据库类型")
        _instance = GetNewInstance(type)
        Return _instance
    End Function


End Class
