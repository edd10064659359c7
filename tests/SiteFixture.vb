Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' The admin site started by DordazaWebUI/host/start (SIP server stand-in on tests/data,
''' mono-fastcgi-server4, nginx) and stopped by host/stop.
''' </summary>
Public Class SiteFixture
    Implements IDisposable

    Private _run As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "site-" & Guid.NewGuid().ToString("N"))).FullName
    Private Shared ReadOnly Host As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "DordazaWebUI", "host"))

    Private Sub RunHost(ByVal script As String)
        Dim info As New ProcessStartInfo("bash", Path.Combine(Host, script))
        info.UseShellExecute = False
        info.EnvironmentVariables("RUN_DIR") = _run
        info.EnvironmentVariables("NO_BUILD") = "1"
        Process.Start(info).WaitForExit(120000)
    End Sub

    Public Sub New()
        SipServerFixture.ConfigureClient()
        Directory.CreateDirectory(Path.Combine(_run, "sipserver"))
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SipServerData.xml"), Path.Combine(_run, "sipserver", "SipServerData.xml"))
        RunHost("start")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        RunHost("stop")
    End Sub
End Class

''' <summary>
''' A browser of the site: keeps the last page and posts its form back with the fields given.
''' </summary>
Public Class SiteClient
    Public Const Content As String = "ctl00$mainContent$"
    Private _cookies As New CookieContainer()
    Public Html As String
    Public Status As HttpStatusCode
    Public Location As String
    Private _path As String

    ''' <summary>
    ''' Signed in with a forms ticket the test makes itself, behind the licence.
    ''' </summary>
    Public Shared Function SignedIn() As SiteClient
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "TicketMaker", "bin", "Debug", "TicketMaker.exe") & """ admin")
        info.UseShellExecute = False
        info.RedirectStandardOutput = True
        Dim client As New SiteClient()
        client._cookies.Add(New Cookie(".DORDAZAADMIN", Process.Start(info).StandardOutput.ReadToEnd(), "/", "127.0.0.1"))
        Return client
    End Function

    Public Function [Get](ByVal path As String) As String
        Return Send(path, Nothing)
    End Function

    ''' <summary>
    ''' Posts the last page's form: its hidden fields, then the fields given (names as posted).
    ''' </summary>
    Public Function Post(ByVal fields As IDictionary(Of String, String)) As String
        Dim form As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input[^>]*>")
            Dim name As Match = Regex.Match(input.Value, "name=""([^""]+)""")
            Dim type As String = Regex.Match(input.Value, "type=""([^""]+)""").Groups(1).Value
            If Not name.Success OrElse type = "submit" OrElse type = "image" OrElse (type = "checkbox" AndAlso Not input.Value.Contains("checked")) Then Continue For
            form(name.Groups(1).Value) = If(type = "checkbox", "on", WebUtility.HtmlDecode(Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value))
        Next
        For Each selectList As Match In Regex.Matches(Html, "<select name=""([^""]+)""[^>]*>(.*?)</select>", RegexOptions.Singleline)
            Dim selected As Match = Regex.Match(selectList.Groups(2).Value, "<option selected=""selected"" value=""([^""]*)""")
            If Not selected.Success Then selected = Regex.Match(selectList.Groups(2).Value, "<option value=""([^""]*)""")
            form(selectList.Groups(1).Value) = selected.Groups(1).Value
        Next
        For Each field As KeyValuePair(Of String, String) In fields
            form(field.Key) = field.Value
        Next
        Return Send(_path, String.Join("&", form.Select(Function(f) WebUtility.UrlEncode(f.Key) & "=" & WebUtility.UrlEncode(f.Value))))
    End Function

    Private Function Send(ByVal path As String, ByVal body As String) As String
        _path = path
        Dim request As HttpWebRequest = CType(WebRequest.Create("http://127.0.0.1:8080/" & path), HttpWebRequest)
        request.CookieContainer = _cookies
        request.AllowAutoRedirect = False
        request.Timeout = 120000
        If body IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using writer As New StreamWriter(request.GetRequestStream())
                writer.Write(body)
            End Using
        End If
        Dim response As HttpWebResponse
        Try
            response = CType(request.GetResponse(), HttpWebResponse)
        Catch ex As WebException When ex.Response IsNot Nothing
            response = CType(ex.Response, HttpWebResponse)
        End Try
        Using response
            Status = response.StatusCode
            Location = response.Headers("Location")
            Using reader As New StreamReader(response.GetResponseStream())
                Html = reader.ReadToEnd()
            End Using
        End Using
        Return Html
    End Function

    ''' <summary>
    ''' The text of the element with this id.
    ''' </summary>
    Public Function Text(ByVal id As String) As String
        Dim m As Match = Regex.Match(Html, "id=""" & Regex.Escape(id) & """[^>]*>([^<]*)<")
        Return If(m.Success, WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ''' <summary>
    ''' The value of the input with this id.
    ''' </summary>
    Public Function Value(ByVal id As String) As String
        Dim input As Match = Regex.Match(Html, "<input[^>]*id=""" & Regex.Escape(id) & """[^>]*>")
        If Not input.Success Then Return Nothing
        Return WebUtility.HtmlDecode(Regex.Match(input.Value, "value=""([^""]*)""").Groups(1).Value)
    End Function

    ''' <summary>
    ''' The name of the input that shows this value (as in a grid row being edited).
    ''' </summary>
    Public Function InputNamed(ByVal value As String) As String
        Return Regex.Match(Html, "<input[^>]*value=""" & Regex.Escape(value) & """[^>]*name=""([^""]+)""").Groups(1).Value
    End Function

    ''' <summary>
    ''' Clicks the first link with this text: posts the form with the link's postback target and
    ''' argument, and the fields given.
    ''' </summary>
    Public Function ClickLink(ByVal text As String, Optional ByVal fields As IDictionary(Of String, String) = Nothing) As String
        Dim link As Match = Regex.Match(Html, "__doPostBack\(&#39;([^&]+)&#39;,&#39;([^&]*)&#39;\)""[^>]*>" & Regex.Escape(text) & "<")
        Dim form As New Dictionary(Of String, String) From {{"__EVENTTARGET", link.Groups(1).Value}, {"__EVENTARGUMENT", link.Groups(2).Value}}
        If fields IsNot Nothing Then
            For Each field As KeyValuePair(Of String, String) In fields
                form(field.Key) = field.Value
            Next
        End If
        Return Post(form)
    End Function

    ''' <summary>
    ''' The names of the page's text inputs, in order.
    ''' </summary>
    Public Function TextInputs() As String()
        Return Regex.Matches(Html, "<input type=""text""[^>]*name=""([^""]+)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
    End Function
End Class
