Imports System.Text.RegularExpressions

''' <summary>
''' Fixture for sample 005 that starts from TestPage.aspx; xUnit shares one instance among all tests
''' of a class that declares IClassFixture(Of Site005).
''' </summary>
Public Class Site005
    Inherits WebSite
    Public Sub New()
        MyBase.New("005", "TestPage.aspx")
    End Sub
End Class

' TestPage with its PagingBar, driven over HTTP as a browser does (postbacks carry the view state)
Public Class TestPageTests
    Implements IClassFixture(Of Site005)

    Private ReadOnly site As Site005

    ''' <summary>
    ''' xUnit builds a new TestPageTests for every test, so new cookies and a fresh GET here give
    ''' each test its own session and first-request state (one bar of 50 pages), even though the
    ''' site object is shared.
    ''' </summary>
    Public Sub New(s As Site005)
        site = s
        site.Cookies = New Net.CookieContainer()
        site.Get("TestPage.aspx")
    End Sub

    Private Function Click(button As String, ParamArray fields() As String) As String
        ' Adds the button's name and a value to the posted fields, as a browser does for the
        ' submit button that was clicked. The value is the last word run of the name minus its
        ' first three characters: "PagingBar1$btnNext" gives "btnNext", then "Next"; "btnUpdate"
        ' gives "Update".
        Return site.PostBack("", "", fields.Concat({button, Regex.Match(button, "\w+$").Value.Substring(3)}).ToArray())
    End Function

    ' Page numbers shown by the bars, first bar first
    Private Function Pages() As Integer()
        ' Every "Page N" text on the page counts, so with the loaded second bar present the array
        ' has two entries.
        Return Regex.Matches(site.LastPage, "Page (\d+)").Cast(Of Match)().Select(Function(m) CInt(m.Groups(1).Value)).ToArray()
    End Function

    Private Function Disabled(name As String) As Boolean
        ' Only matches when the name attribute comes before disabled inside the same input tag.
        Return Regex.IsMatch(site.LastPage, "<input[^>]*name=""" & Regex.Escape(name) & """[^>]*disabled")
    End Function

    Private Function Label() As String
        Return Regex.Match(site.LastPage, "<span id=""lblPageData"">([^<]*)<").Groups(1).Value
    End Function

    ''' <summary>
    ''' The first GET runs the not-postback branch of Page_Load, so the count is 50 and the text box
    ''' echoes it; on page 1 only the backward buttons are off.
    ''' </summary>
    <Fact>
    Public Sub BarStartsOnPageOneOfFiftyWithBackButtonsOff()
        Assert.Equal({1}, Pages())
        Assert.Contains("value=""50"" name=""txtPages""", site.LastPage)
        Assert.True(Disabled("PagingBar1$btnFirst") And Disabled("PagingBar1$btnPrevious"))
        Assert.False(Disabled("PagingBar1$btnNext") Or Disabled("PagingBar1$btnLast"))
    End Sub

    <Fact>
    Public Sub ButtonsMoveThePageAndTheLabelFollows()
        Click("PagingBar1$btnNext")
        Assert.Equal({2}, Pages())
        Assert.Equal("( showing page #2)", Label())
        Click("PagingBar1$btnLast")
        Assert.Equal({50}, Pages())
        Assert.True(Disabled("PagingBar1$btnNext") And Disabled("PagingBar1$btnLast"))
        Click("PagingBar1$btnPrevious")
        Assert.Equal("( showing page #49)", Label())
        Click("PagingBar1$btnFirst")
        Assert.Equal({1}, Pages())
        Assert.Equal("( showing page #1)", Label())
    End Sub

    ''' <summary>
    ''' "0" parses but is below 1, and "many" fails TryParse, so neither changes the count; Last
    ''' still lands on 3, and the bad text leaves a normal 200 response.
    ''' </summary>
    <Fact>
    Public Sub UpdateSetsThePageCountAndIgnoresCountsBelowOneOrNotANumber()
        Click("btnUpdate", "txtPages", "3")
        Click("PagingBar1$btnLast")
        Assert.Equal({3}, Pages())
        Click("btnUpdate", "txtPages", "0")
        Click("PagingBar1$btnFirst")
        Click("PagingBar1$btnLast")
        Assert.Equal({3}, Pages())
        Click("btnUpdate", "txtPages", "many")
        Assert.Equal(200, site.LastStatus)
        Click("PagingBar1$btnFirst")
        Click("PagingBar1$btnLast")
        Assert.Equal({3}, Pages())
    End Sub

    <Fact>
    Public Sub CheckBoxAddsASecondBarOfNinetyNinePagesThatKeepsWorking()
        ' Posting the box checked makes Page_Load load the second bar with 99 pages; both bars
        ' start on page 1.
        site.PostBack("chkShowControl", "", "chkShowControl", "on")
        Assert.Equal({1, 1}, Pages())
        ' The loaded bar's ID is generated, so its prefix is read from the last btnLast name on
        ' the page (searched right to left).
        Dim bar2 = Regex.Match(site.LastPage, "name=""(\w+)\$btnLast""", RegexOptions.RightToLeft).Groups(1).Value
        Click(bar2 & "$btnLast")
        Assert.Equal({1, 99}, Pages())
        Click(bar2 & "$btnPrevious")
        Assert.Equal({1, 98}, Pages())
    End Sub
End Class
