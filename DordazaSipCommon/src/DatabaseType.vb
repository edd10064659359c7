''' <summary>
''' Names the kind of storage back end: MSSQL, SQLite, XML or UNKNOWN, implicitly numbered 0 to 3.
''' </summary>
Public Enum DatabaseType

    MSSQL

    SQLite

    XML

    UNKNOWN

End Enum
