' Test helper shared by the web parts' tests: starts a part as its README does (./webstart NNN), waits until
' it answers, sends requests with cookies kept, posts pages back as a browser would, and stops the site.
Public Class WebSite
    Implements IDisposable

    Public ReadOnly BaseUrl As String
    Public Cookies As New System.Net.CookieContainer()
    Public LastUrl As Uri, LastPage As String, LastStatus As Integer
    Public UserAgent As String ' the browser the requests come from (Nothing: no User-Agent header)
    Private ReadOnly proc As Process

    ' part: "005"; page: what to ask for until the site answers (its first request compiles it)
    Public Sub New(part As String, Optional page As String = "")
        Dim dir = IO.Path.GetDirectoryName(GetType(WebSite).Assembly.Location)
        Do Until IO.File.Exists(IO.Path.Combine(dir, "webstart"))
            dir = IO.Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        proc = Process.Start(New ProcessStartInfo(IO.Path.Combine(dir, "webstart"), part) With {.UseShellExecute = False, .RedirectStandardInput = True})
        BaseUrl = "http://127.0.0.1:" & (8000 + CInt(part)) & "/"
        Dim deadline = Date.Now.AddMinutes(4)
        Do
            Try
                [Get](page)
                If LastStatus <> 502 Then Return ' nginx answers 502 until Mono listens
            Catch ex As System.Net.WebException When Date.Now < deadline And Not proc.HasExited
            End Try
            If Date.Now > deadline Or proc.HasExited Then Throw New Exception("webstart " & part & " did not come up")
            Threading.Thread.Sleep(500)
        Loop
    End Sub

    Public Function [Get](path As String) As String
        Return Post(path, Nothing)
    End Function

    ' body Nothing: GET. Any status is returned (LastStatus), faults and errors too.
    Public Function Post(path As String, body As String, Optional contentType As String = "application/x-www-form-urlencoded", Optional soapAction As String = Nothing) As String
        Dim req = CType(System.Net.WebRequest.Create(New Uri(New Uri(BaseUrl), path)), System.Net.HttpWebRequest)
        req.CookieContainer = Cookies
        req.UserAgent = UserAgent
        req.Timeout = 240000
        req.ReadWriteTimeout = 240000
        If soapAction IsNot Nothing Then req.Headers("SOAPAction") = soapAction
        If body IsNot Nothing Then
            req.Method = "POST"
            req.ContentType = contentType
            Dim b = Text.Encoding.UTF8.GetBytes(body)
            Using s = req.GetRequestStream() : s.Write(b, 0, b.Length) : End Using
        End If
        Dim resp As System.Net.HttpWebResponse
        Try
            resp = CType(req.GetResponse(), System.Net.HttpWebResponse)
        Catch ex As System.Net.WebException When ex.Response IsNot Nothing
            resp = CType(ex.Response, System.Net.HttpWebResponse)
        End Try
        Using resp
            LastStatus = resp.StatusCode
            LastUrl = resp.ResponseUri
            LastPage = New IO.StreamReader(resp.GetResponseStream()).ReadToEnd()
        End Using
        Return LastPage
    End Function

    ' Posts the last page's form back as a browser would (its hidden, text, ticked and selected fields), with
    ' __EVENTTARGET/__EVENTARGUMENT as __doPostBack sets them and then the given name/value pairs
    ' (a submit button: its name and caption; target and argument "" then).
    Public Function PostBack(target As String, argument As String, ParamArray fields() As String) As String
        Dim form As New Specialized.NameValueCollection()
        For Each m As Text.RegularExpressions.Match In Rx("<input\b[^>]*>|<select\b.*?</select>", LastPage)
            Dim tag = Rx("<\w+[^>]*>", m.Value)(0).Value
            Dim name = Attr(tag, "name"), type = If(Attr(tag, "type"), "text").ToLower()
            If name Is Nothing Then Continue For
            If tag.StartsWith("<select", StringComparison.OrdinalIgnoreCase) Then
                Dim opts = Rx("<option\b[^>]*>", m.Value)
                Dim sel = opts.Cast(Of Text.RegularExpressions.Match)().FirstOrDefault(Function(o) o.Value.Contains("selected"))
                If sel IsNot Nothing OrElse opts.Count > 0 Then form(name) = Attr(If(sel, opts(0)).Value, "value")
            ElseIf type = "hidden" Or type = "text" Or type = "password" Then
                form(name) = If(Attr(tag, "value"), "")
            ElseIf (type = "checkbox" Or type = "radio") And tag.Contains("checked") Then
                form(name) = If(Attr(tag, "value"), "on")
            End If
        Next
        form("__EVENTTARGET") = target
        form("__EVENTARGUMENT") = argument
        For i = 0 To fields.Length - 2 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        Dim action = Rx("<form\b[^>]*>", LastPage)(0).Value
        Return Post(New Uri(LastUrl, If(Attr(action, "action"), LastUrl.AbsolutePath)).ToString(),
            String.Join("&", form.AllKeys.Select(Function(k) Net.WebUtility.UrlEncode(k) & "=" & Net.WebUtility.UrlEncode(form(k)))))
    End Function

    ' Calls a web method over SOAP 1.1 as a client would (args and header: inner XML); returns the reply or fault
    Public Function Soap(asmx As String, ns As String, method As String, Optional args As String = "", Optional header As String = "") As String
        Return Post(asmx, "<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" " &
            "xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""><soap:Header>" & header &
            "</soap:Header><soap:Body><" & method & " xmlns=""" & ns & """>" & args & "</" & method & "></soap:Body></soap:Envelope>",
            "text/xml; charset=utf-8", """" & ns & method & """")
    End Function

    ' The text of the first element of that name in the last reply (Nothing if none)
    Public Function Value(element As String) As String
        Dim m = Rx("<(\w+:)?" & element & "\b[^>]*>([^<]*)<", LastPage)
        Return If(m.Count = 0, Nothing, Net.WebUtility.HtmlDecode(m(0).Groups(2).Value))
    End Function

    Private Shared Function Rx(pattern As String, s As String) As Text.RegularExpressions.MatchCollection
        Return Text.RegularExpressions.Regex.Matches(s, pattern, Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
    End Function

    Private Shared Function Attr(tag As String, name As String) As String
        Dim m = Rx("\s" & name & "=""([^""]*)""", tag)
        Return If(m.Count = 0, Nothing, Net.WebUtility.HtmlDecode(m(0).Groups(1).Value))
    End Function

    ' Ends webstart by closing its input (it then stops nginx and Mono); a kill is the last resort
    Public Sub Dispose() Implements IDisposable.Dispose
        proc.StandardInput.Close()
        If Not proc.WaitForExit(60000) Then proc.Kill()
    End Sub
End Class
