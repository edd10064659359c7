Public Class ApplicationConfiguration
    ''' <summary>
    ''' Returns Nothing when the key is absent from appSettings.
    ''' </summary>
    Public Shared Function GetAppSettings(ByVal setting As String) As String
        Return Configuration.ConfigurationManager.AppSettings.Item(setting)
    End Function

End Class
