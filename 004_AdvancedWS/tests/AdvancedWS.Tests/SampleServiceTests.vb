' The jobs of a SampleService.asmx, each called over SOAP 1.1 as a client would; 004 and 009 run them on their own service
Public MustInherit Class SampleServiceTests
    ''' <summary>
    ''' ns is the service's XML namespace. yetLevel is the level YetAnotherProtectedMethod needs.
    ''' accounts holds name/password pairs.
    ''' </summary>
    Private ReadOnly site As WebSite, ns As String, yetLevel As Integer, accounts() As String

    ' accounts: name and password of an unknown user, a level-1 and a level-2 user
    Protected Sub New(site As WebSite, ns As String, yetLevel As Integer, ParamArray accounts() As String)
        Me.site = site : Me.ns = ns : Me.yetLevel = yetLevel : Me.accounts = accounts
    End Sub

    ' The method's result, or the fault's text
    Private Function [Call](method As String, Optional args As String = "", Optional header As String = "") As String
        site.Soap("SampleService.asmx", ns, method, args, header)
        ' On HTTP 200 returns the element named method + "Result". On any other status returns the
        ' faultstring, so callers get fault text as a string.
        Return If(site.LastStatus = 200, site.Value(method & "Result"), site.Value("faultstring"))
    End Function

    Private Function Account(level As Integer, Optional password As String = Nothing) As String
        ' Level n uses entries 2n and 2n+1: level 0 is the unknown user, level 1 uses entries 2
        ' and 3, level 2 uses 4 and 5. A password of "" is not Nothing, so it is sent as given.
        ' Only the password is XML-escaped.
        Return "<AccountInfoHeader xmlns=""" & ns & """><UserName>" & accounts(2 * level) & "</UserName><Password>" &
            Security.SecurityElement.Escape(If(password, accounts(2 * level + 1))) & "</Password></AccountInfoHeader>"
    End Function

    <Fact>
    Public Sub GetTimeIsCachedPerArgumentAndCounted()
        ' TickCount makes it unlikely that an earlier call already cached this argument.
        Dim arg = "<arg>" & Environment.TickCount & "</arg>"
        Dim count = CInt([Call]("GetTimeCounter"))
        Dim time = [Call]("GetTime", arg)
        Assert.InRange(Date.Parse(time), Date.Now.AddMinutes(-1), Date.Now)
        Assert.Equal(count + 1, CInt([Call]("GetTimeCounter")))
        Assert.Equal(time, [Call]("GetTime", arg))
        Assert.Equal(count + 1, CInt([Call]("GetTimeCounter")))
        [Call]("GetTime", "<arg>-1" & Environment.TickCount & "</arg>")
        Assert.Equal(count + 2, CInt([Call]("GetTimeCounter")))
    End Sub

    <Fact>
    Public Sub IncrementCounterCountsPerSession()
        ' A new cookie container drops the session cookie, so the next call starts a new session
        ' whose count starts at 1.
        site.Cookies = New Net.CookieContainer()
        Assert.Equal("1", [Call]("IncrementCounter"))
        Assert.Equal("2", [Call]("IncrementCounter"))
        Dim id = [Call]("GetSessionID")
        Assert.Equal(id, [Call]("GetSessionID"))
        site.Cookies = New Net.CookieContainer()
        Assert.Equal("1", [Call]("IncrementCounter"))
        Assert.NotEqual(id, [Call]("GetSessionID"))
    End Sub

    <Fact>
    Public Sub LengthyMethodCallAnswersAfterTheSeconds()
        Dim watch = Stopwatch.StartNew()
        ' The result is the requested time in milliseconds: 2 seconds gives 2000.
        Assert.Equal("2000", [Call]("LengthyMethodCall", "<seconds>2</seconds>"))
        Assert.True(watch.ElapsedMilliseconds >= 1900)
    End Sub

    <Fact>
    Public Sub OneWayLengthyMethodCallReturnsAtOnce()
        Dim watch = Stopwatch.StartNew()
        site.Soap("SampleService.asmx", ns, "OneWayLengthyMethodCall", "<seconds>8</seconds>")
        ' The one-way call must return well before its 8 seconds and with an empty body.
        Assert.True(watch.ElapsedMilliseconds < 6000)
        Assert.Equal("", site.LastPage)
    End Sub

    <Fact>
    Public Sub GetDocumentReturnsInvoiceOrPurchaseOrderEncoded()
        [Call]("GetDocument", "<docname xmlns="""">Invoice</docname>")
        Assert.Contains("xsi:type=""types:Invoice""", site.LastPage)
        [Call]("GetDocument", "<docname xmlns="""">purchaseorder</docname>")
        Assert.Contains("xsi:type=""types:PurchaseOrder""", site.LastPage)
        ' An unknown name gives no document, and the call still ends with status 200.
        Assert.Null([Call]("GetDocument", "<docname xmlns="""">letter</docname>"))
        Assert.Equal(200, site.LastStatus)
    End Sub

    <Fact>
    Public Sub ThrowAnExceptionGivesSoapFault()
        Assert.Contains("NullReferenceException", [Call]("ThrowAnException"))
        Assert.Equal("soap:Server", site.Value("faultcode"))
        Assert.Equal(500, site.LastStatus)
    End Sub

    <Fact>
    Public Sub GetClientTimeShiftsAndFormatsByUserInfoHeader()
        Dim de = New Globalization.CultureInfo("de-DE")
        Dim time = [Call]("GetClientTime", "", "<UserInfoHeader xmlns=""" & ns & """><Culture>de-DE</Culture><TimeOffset>-3.5</TimeOffset></UserInfoHeader>")
        ' The header moves the time 3.5 hours back from UTC and formats it in German culture.
        ' Without the header, the time is UTC in the invariant culture.
        Assert.InRange(Date.Parse(time, de), Date.UtcNow.AddHours(-3.5).AddMinutes(-1), Date.UtcNow.AddHours(-3.5))
        time = [Call]("GetClientTime")
        Assert.InRange(Date.Parse(time, Globalization.CultureInfo.InvariantCulture), Date.UtcNow.AddMinutes(-1), Date.UtcNow)
    End Sub

    <Fact>
    Public Sub ProtectedMethodsNeedAccountOfTheirLevel()
        Assert.Equal("true", [Call]("ProtectedMethod", "", Account(1)))
        Assert.Equal("true", [Call]("AnotherProtectedMethod", "", Account(2)))
        Assert.Contains("Insufficient subscription level", [Call]("AnotherProtectedMethod", "", Account(1)))
        Assert.Contains("Missing account header", [Call]("ProtectedMethod"))
        Assert.Contains("Missing account info", [Call]("ProtectedMethod", "", Account(1, "")))
        Assert.Contains("Unknown user", [Call]("ProtectedMethod", "", Account(1, "wrong")))
    End Sub

    <Fact>
    Public Sub YetAnotherProtectedMethodPassesTheSoapExtensionAtItsLevel()
        Assert.Equal("true", [Call]("YetAnotherProtectedMethod", "", Account(yetLevel)))
        ' One level below the one required is refused.
        Assert.Contains("Invalid account or insufficient subscription level", [Call]("YetAnotherProtectedMethod", "", Account(yetLevel - 1)))
    End Sub
End Class
