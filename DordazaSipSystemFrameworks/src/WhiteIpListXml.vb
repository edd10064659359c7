Imports System.IO
Imports System.Net
Imports System.Xml.Linq

''' <summary>
''' The white IP list kept in an XML file: &lt;WhiteIpList&gt;&lt;IP&gt;address&lt;/IP&gt;...&lt;/WhiteIpList&gt;.
''' A missing file is an empty list; Add and Remove save the file.
''' </summary>
Public Class WhiteIpListXml
    Inherits WhiteIpList

    Private _fileName As String
    Private _list As New List(Of IPAddress)
    ''' <summary>
    ''' Guards _list for Match, Count, Add and Remove, so a check and the save that follows it run
    ''' as one step.
    ''' </summary>
    Private _lock As New Object

    Public Sub New(ByVal fileName As String)
        _fileName = fileName
        If File.Exists(fileName) Then
            ' Only direct IP children of the root are read, each trimmed and parsed, so one
            ' malformed address makes the constructor throw.
            For Each item As XElement In XDocument.Load(fileName).Root.Elements("IP")
                _list.Add(IPAddress.Parse(item.Value.Trim()))
            Next
        End If
    End Sub

    Public Overrides Function Match(ByVal ip As IPAddress) As Boolean
        SyncLock _lock
            ' IPAddress compares by value, so a freshly parsed address matches a stored one.
            Return _list.Contains(ip)
        End SyncLock
    End Function

    Public Overrides ReadOnly Property Count() As Integer
        Get
            SyncLock _lock
                Return _list.Count
            End SyncLock
        End Get
    End Property

    Public Overrides Sub Add(ByVal ip As IPAddress)
        SyncLock _lock
            ' A duplicate is ignored and the file is not rewritten.
            If Not _list.Contains(ip) Then
                _list.Add(ip)
                Save()
            End If
        End SyncLock
    End Sub

    Public Overrides Sub Remove(ByVal ip As IPAddress)
        SyncLock _lock
            If _list.Remove(ip) Then Save()
        End SyncLock
    End Sub

    ''' <summary>
    ''' Rewrites the whole file from the list; both callers hold _lock, so two saves never
    ''' interleave.
    ''' </summary>
    Private Sub Save()
        Dim root As New XElement("WhiteIpList")
        For Each ip As IPAddress In _list
            root.Add(New XElement("IP", ip.ToString()))
        Next
        root.Save(_fileName)
    End Sub
End Class
