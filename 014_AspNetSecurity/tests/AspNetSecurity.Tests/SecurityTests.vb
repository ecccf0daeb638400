Imports System.Text.RegularExpressions

Public Class Site014
    Inherits WebSite
    Public Sub New()
        ' The second argument is the page polled while the site starts, so LoginPage.aspx is
        ' already compiled before the first test.
        MyBase.New("014", "LoginPage.aspx")
    End Sub
End Class

' Forms authentication of 014 over HTTP: each test starts as a new anonymous visitor asking for WebForm1
Public Class SecurityTests
    Implements IClassFixture(Of Site014)

    Private ReadOnly site As Site014

    Public Sub New(s As Site014)
        site = s
        ' xUnit shares one fixture across all tests of the class. A fresh cookie container drops
        ' any ticket left by an earlier test, and the Get is redirected to the login page, which
        ' Login's PostBack needs as LastPage.
        site.Cookies = New Net.CookieContainer()
        site.Get("WebForm1.aspx")
    End Sub

    Private Sub Login(user As String, password As String, Optional remember As Boolean = False)
        ' Pairs are given in the form PostBack takes them; btnLogin with its caption makes the
        ' postback count as a click of that button.
        Dim fields = {"txtUsername", user, "txtPassword", password, "btnLogin", "Login"}
        ' A ticked checkbox posts "on", as PostBack does for a checked box with no value.
        If remember Then fields = fields.Concat({"chkRemember", "on"}).ToArray()
        site.PostBack("", "", fields)
    End Sub

    ' The forms authentication ticket's cookie, if any
    Private Function AuthCookie() As Net.Cookie
        ' Any cookie other than the session cookie is taken as the ticket, so the ticket's name is
        ' not assumed.
        Return site.Cookies.GetCookies(New Uri(site.BaseUrl)).Cast(Of Net.Cookie)().FirstOrDefault(Function(c) c.Name <> "ASP.NET_SessionId")
    End Function

    <Fact>
    Public Sub AnonymousVisitorIsSentToTheLoginPage()
        ' Unescaping lets the comparison hold whether or not the slash in ReturnUrl comes back
        ' percent-encoded.
        Assert.Equal("/LoginPage.aspx?ReturnUrl=/WebForm1.aspx", Uri.UnescapeDataString(site.LastUrl.PathAndQuery))
        Assert.Contains("id=""txtPassword""", site.LastPage)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        Login("john", "secret2")
        Assert.Equal("/LoginPage.aspx", site.LastUrl.AbsolutePath)
        Assert.Contains("<span id=""lblMessage"">Invalid user name or password</span>", site.LastPage)
        Assert.Null(AuthCookie())
    End Sub

    <Fact>
    Public Sub RightPasswordReturnsToThePageAskedForWithTheUserAndProcessData()
        Login("john", "secret1")
        Assert.Equal("/WebForm1.aspx", site.LastUrl.AbsolutePath)
        Assert.Contains("User name = john<br />Authentication type = Forms<br />ProcessID = ", site.LastPage)
        Assert.Contains("PeakMemoryUsed = ", site.LastPage)
        Assert.Equal(Date.MinValue, AuthCookie().Expires) ' not remembered: a session cookie
    End Sub

    <Fact>
    Public Sub RememberMeKeepsTheCookieForSevenDays()
        Login("mary", "secret2", remember:=True)
        Assert.Contains("User name = mary<br />", site.LastPage)
        ' One hour either side of seven days is allowed for timing: a login at 10:00 must give an
        ' expiry between 09:00 and 11:00 seven days later.
        Assert.InRange(AuthCookie().Expires, Date.Now.AddDays(7).AddHours(-1), Date.Now.AddDays(7).AddHours(1))
    End Sub

    <Fact>
    Public Sub NewUserLinkReachesTheRegisterPage()
        ' The link's own href is followed rather than a fixed path; if no such anchor is found the
        ' group is empty, and Get("") then asks for the base URL.
        site.Get(Regex.Match(site.LastPage, "<a id=""hprNewUser"" href=""([^""]*)""").Groups(1).Value)
        Assert.Equal("/RegisterPage.aspx", site.LastUrl.AbsolutePath)
        Assert.Contains("id=""txtPassword2""", site.LastPage)
    End Sub
End Class
