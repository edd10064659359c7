''' <summary>
''' Loads the adapter dictionary from IPHelper.GetAdapters once in Init and looks adapters up by
''' index; unknown indexes give Nothing, and Init must run first.
''' </summary>
Class NetInterfaceManager
    Private _dict As Dictionary(Of Long, NetInterface)

    Public Sub Init()
        If _dict Is Nothing Then
            _dict = IPHelper.GetAdapters()
        End If
    End Sub

    Public Function GetInterfaceByIndex(InterfaceIndex As Long) As NetInterface
        Dim ret As NetInterface = Nothing
        If _dict.ContainsKey(InterfaceIndex) Then
            ret = _dict(InterfaceIndex)
        End If
        Return ret
    End Function
End Class
