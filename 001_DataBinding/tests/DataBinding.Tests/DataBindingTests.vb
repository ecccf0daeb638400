Imports System.Text.RegularExpressions

' The site as ./webstart 001 serves it, with the SQL Server stand-in; one for all tests, which run one
' after another. Rows a test changes or deletes are its own: WebForm1 HQ3001, DataGrid BF2001 and
' HQ3002, DataList LR1002 and BF2002; the others read only LR1001, BF2003 and NF4001.
Public Class Site
    Inherits WebSite
    Public Sub New()
        MyBase.New("001", "StartForm.aspx")
    End Sub
End Class

''' <summary>
''' All tests share one Site through IClassFixture, so the database changes one test makes stay for
''' the later ones. Every helper below reads s.LastPage with regular expressions, so each one sees
''' only the page from the latest request.
''' </summary>
Public Class DataBindingTests
    Implements IClassFixture(Of Site)

    Private ReadOnly s As Site

    Public Sub New(site As Site)
        s = site
    End Sub

    ' A demo page as a visitor opens it: the start page, then its link there
    Private Sub Open(link As String)
        s.Get("StartForm.aspx")
        ' Loads the start page first because the demo page's URL is read from it. The pattern
        ' needs the id attribute right before href, and Find HTML-decodes the captured URL, so
        ' &amp; in a query string becomes &.
        s.Get(Find("id=""" & link & """ href=""([^""]+)""", s.LastPage))
        Assert.Equal(200, s.LastStatus)
    End Sub

    Private Shared Function Find(pattern As String, text As String) As String
        ' Singleline lets "." match line breaks, which Picked's scan across a whole select element
        ' needs. The result is capture group 1, HTML-decoded, or Nothing when the pattern does not
        ' match.
        Dim m = Regex.Match(text, pattern, RegexOptions.Singleline)
        Return If(m.Success, Net.WebUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ' The text in the box whose id ends so
    Private Function Box(id As String) As String
        ' Works in two steps: first the whole input tag whose id contains the text anywhere, then
        ' that tag's value attribute. An input with no value attribute gives "" instead of
        ' Nothing.
        Return If(Find("value=""([^""]*)""", Find("(<input [^>]*id=""[^""]*" & id & "[^""]*""[^>]*>)", s.LastPage)), "")
    End Function

    ' The chosen entry of the list whose id ends so
    Private Function Picked(id As String) As String
        ' Starts at the element whose id contains the text and scans lazily to its first option
        ' marked selected. The (?!</select>) guard stops the scan at the end of that list, so it
        ' cannot take an option from a later list. It captures the option's shown text, not its
        ' value, so a publisher posted as "0404" is read back by its name.
        Return Find("id=""[^""]*" & id & "[^""]*"">(?:(?!</select>).)*?<option selected=""selected"" value=""[^""]*"">([^<]*)<", s.LastPage)
    End Function

    ' The form name of the field whose name ends so
    Private Function Name(suffix As String) As String
        ' The suffix is regex-escaped, so the "$" in "$txtTitle" matches literally. The whole
        ' generated name is returned, as a data-bound control needs it for posting its field.
        Return Find("name=""([^""]*" & Regex.Escape(suffix) & ")""", s.LastPage)
    End Function

    ' The table row that shows this text
    Private Function Row(text As String) As String
        ' Each piece runs from one "<tr" to the next, so it can hold markup after the row's end.
        ' The first piece is everything before the first row. First throws when no piece contains
        ' the text.
        Return s.LastPage.Split({"<tr"}, StringSplitOptions.None).First(Function(r) r.Contains(text))
    End Function

    ' Clicks the link with this caption in the row that shows this text
    Private Sub Click(rowText As String, caption As String, ParamArray fields() As String)
        ' Inside that row, finds the __doPostBack link whose text is the caption (the page encodes
        ' the quotes as &#39;). It posts back with that control as the target, an empty argument,
        ' and the given name/value pairs. Passing ">Title</a>" as rowText selects the header row.
        s.PostBack(Find("__doPostBack\(&#39;([^&]+)&#39;,&#39;&#39;\)"">" & caption & "<", Row(rowText)), "", fields)
    End Sub

    Private Function Before(first As String, second As String) As Boolean
        ' IndexOf gives -1 for text that is not on the page, so a missing first string always
        ' counts as coming before the second.
        Return s.LastPage.IndexOf(first) < s.LastPage.IndexOf(second)
    End Function

    <Fact>
    Public Sub WebForm1ShowsPicksAndSavesATitle()
        Open("HyperLink1")
        Assert.Equal({"Gardening for Busy People", "14.9500", "home", "Lantern Row Press"},
                     {Box("txtTitle"), Box("txtPrice"), Box("txtType"), Picked("ddlPublishers")})
        ' Picks HQ3001, a row this test owns, so the save below cannot disturb other tests.
        s.PostBack("ddlTitles", "", "ddlTitles", "HQ3001")
        Assert.Equal({"Tides of the Chesapeake", "11.4900", "history", "Harbor & Quay"},
                     {Box("txtTitle"), Box("txtPrice"), Box("txtType"), Picked("ddlPublishers")})
        s.PostBack("", "", "txtTitle", "Tides Revisited", "txtPrice", "12.25", "txtType", "travel",
                   "ddlPublishers", "0404", "btnSave", "Save")
        ' Reopens the page so the boxes come from the database and not from the posted form. The
        ' saved price 12.25 comes back as "12.2500".
        Open("HyperLink1")
        s.PostBack("ddlTitles", "", "ddlTitles", "HQ3001")
        Assert.Equal({"Tides Revisited", "12.2500", "travel", "Northwind Folio"},
                     {Box("txtTitle"), Box("txtPrice"), Box("txtType"), Picked("ddlPublishers")})
    End Sub

    <Fact>
    Public Sub SingleValueBindingRefreshesTheBoxesForThePickedTitle()
        Open("HyperLink2")
        Assert.Equal({"Gardening for Busy People", "14.9500", "home"}, {Box("txtTitle"), Box("txtPrice"), Box("txtType")})
        s.PostBack("ddlTitles", "", "ddlTitles", "A Field Guide to Forms")
        ' This title has a null price, which shows as an empty box; the Eval and custom-template
        ' tests rely on the same null.
        Assert.Equal({"A Field Guide to Forms", "", "computing"}, {Box("txtTitle"), Box("txtPrice"), Box("txtType")})
    End Sub

    <Fact>
    Public Sub DataGridEditsDeletesAndWritesTheChangesBack()
        Open("HyperLink3")
        Click("Spreadsheets Without Fear", "Edit")
        Assert.Equal("Bluefield Books", Picked("ddlPublishers"))
        ' The edit row's three text boxes, in page order, are posted below as title, type and
        ' price.
        Dim boxes = Regex.Matches(Row("Spreadsheets Without Fear"), "type=""text"" value=""[^""]*"" name=""([^""]+)""")
        Assert.Equal(3, boxes.Count)
        Click("Spreadsheets Without Fear", "Update", boxes(0).Groups(1).Value, "Spreadsheets Revisited", Name("ddlPublishers"), "0303",
              boxes(1).Groups(1).Value, "travel", boxes(2).Groups(1).Value, "18.5")
        Assert.Contains("<td>Spreadsheets Revisited</td><td>Harbor & Quay</td><td>travel</td><td>18.5</td>", s.LastPage)
        Click("Small Talk, Big Deals", "Edit")
        ' Cancel posts a publisher change that must not appear in the row.
        Click("Small Talk, Big Deals", "Cancel", Name("ddlPublishers"), "0101")
        Assert.Contains("<td>Small Talk, Big Deals</td><td>Northwind Folio</td>", s.LastPage)
        Click("Ledgers at Dusk", "Delete")
        Assert.DoesNotContain("Ledgers at Dusk", s.LastPage)
        s.PostBack("", "", "btnUpdate", "Update")
        Open("HyperLink3")
        Assert.Contains("<td>Spreadsheets Revisited</td><td>Harbor & Quay</td><td>travel</td><td>18.5000</td>", s.LastPage)
        Assert.DoesNotContain("Ledgers at Dusk", s.LastPage)
    End Sub

    <Fact>
    Public Sub DataGridSortsByAColumnThenDescending()
        Open("HyperLink3")
        Assert.True(Before("Gardening for Busy People", "A Field Guide to Forms"))
        Click(">Title</a>", "Title")
        Assert.True(Before("A Field Guide to Forms", "Gardening for Busy People"))
        Click(">Title</a>", "Title")
        Assert.True(Before("Gardening for Busy People", "A Field Guide to Forms"))
        Assert.True(Before("Small Talk, Big Deals", "Gardening for Busy People"))
    End Sub

    <Fact>
    Public Sub DataGridEvalTotalsTheTickedPricesLeavingOutANullPrice()
        Open("HyperLink3")
        ' The first name attribute in each row is taken as that row's checkbox. Gardening (14.95)
        ' and A Field Guide (null price) are ticked, and the expected total counts one book at
        ' 14.95, so the null-price row is left out of both the count and the sum.
        s.PostBack("", "", Find("name=""([^""]+)""", Row("Gardening for Busy People")), "on",
                   Find("name=""([^""]+)""", Row("A Field Guide to Forms")), "on", "btnEval", "Eval")
        Assert.Contains("Total price for 1 selected book(s) is $14.95", s.LastPage)
    End Sub

    <Fact>
    Public Sub DataListSelectsEditsCancelsAndUpdatesABook()
        Open("HyperLink4")
        Click("The Quiet Kitchen", "Select")
        Assert.Contains("Type: cooking", s.LastPage)
        Assert.Contains("Publisher: Lantern Row Press", s.LastPage)
        Click("The Quiet Kitchen", "Edit")
        Assert.Equal({"The Quiet Kitchen", "Lantern Row Press"}, {Box("txtTitle"), Picked("ddlPublishers")})
        Click("The Quiet Kitchen", "Cancel", Name("$txtTitle"), "Not saved")
        Assert.Contains("The Quiet Kitchen", s.LastPage)
        Click("The Quiet Kitchen", "Edit")
        ' Publisher 0202 must come back by its name, Bluefield Books.
        Click("The Quiet Kitchen", "Update", Name("$txtTitle"), "The Loud Kitchen", Name("$txtType"), "travel",
              Name("$txtPrice"), "23.5", Name("$ddlPublishers"), "0202")
        Assert.Contains("<b>The Loud Kitchen</b>", s.LastPage)
        Assert.Contains("Type: travel", s.LastPage)
        Assert.Contains("Publisher: Bluefield Books", s.LastPage)
    End Sub

    <Fact>
    Public Sub DataListDeleteRemovesTheBookFromTheDatabase()
        Open("HyperLink4")
        Click("Modems and Men", "Delete")
        ' Reopening proves the delete reached the database and not only the list on the page.
        Open("HyperLink4")
        Assert.Contains("A Field Guide to Forms", s.LastPage)
        Assert.DoesNotContain("Modems and Men", s.LastPage)
    End Sub

    <Fact>
    Public Sub DataListListsAFoldersImageFilesAndTheTickedNames()
        ' a folder of the site (the part's src/ folder), typed relative to it
        Dim name = "DataBindingTests-" & Guid.NewGuid().ToString("N")
        ' Goes five folders up from the test assembly and into src. The Guid in the name keeps
        ' each run's folder apart.
        Dim dir = IO.Path.Combine(IO.Path.GetFullPath(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Site).Assembly.Location),
                                                                       "..", "..", "..", "..", "..", "src")), name)
        IO.Directory.CreateDirectory(dir)
        Try
            ' b.JPG and e.jpeg check that extensions are matched without regard to case. f.png and
            ' g.txt must not be listed.
            For Each f In {"a.gif", "b.JPG", "c.ico", "d.bmp", "e.jpeg", "f.png", "g.txt"}
                IO.File.WriteAllText(IO.Path.Combine(dir, f), "")
            Next
            Open("HyperLink4")
            ' Only the folder name is typed, so the page must resolve it against the site.
            s.PostBack("", "", "txtPath", name, "btnDisplay", "Display image files")
            For Each f In {"a.gif", "b.JPG", "c.ico", "d.bmp", "e.jpeg"}
                Assert.Contains(""">" & f & "</label>", s.LastPage)
            Next
            Assert.DoesNotContain("f.png", s.LastPage)
            Assert.DoesNotContain("g.txt", s.LastPage)
            ' Each checkbox's name attribute comes right before its label, and that is how a
            ' file's box is found.
            s.PostBack("", "", Find("name=""([^""]+)"" /><label [^>]*>a.gif<", s.LastPage), "on",
                       Find("name=""([^""]+)"" /><label [^>]*>d.bmp<", s.LastPage), "on", "btnDisplayFileNames", "Display selected file names")
            Assert.Contains("<br>" & IO.Path.Combine(dir, "a.gif"), s.LastPage)
            Assert.Contains("<br>" & IO.Path.Combine(dir, "d.bmp"), s.LastPage)
            Assert.DoesNotContain("<br>" & IO.Path.Combine(dir, "b.JPG"), s.LastPage)
            ' a folder that is not there gives an error page, and the site goes on
            s.PostBack("", "", "txtPath", IO.Path.Combine(dir, "missing"), "btnDisplay", "Display image files")
            Assert.Contains("DirectoryNotFoundException", s.LastPage)
            ' and one outside the site is refused
            Open("HyperLink4")
            ' name\..\.. climbs two levels above src and so out of the site.
            s.PostBack("", "", "txtPath", IO.Path.Combine(name, "..", ".."), "btnDisplay", "Display image files")
            Assert.Contains("The folder must lie inside the site", s.LastPage)
            Open("HyperLink4")
        Finally
            ' Runs even when an assertion fails, removing the folder and its files.
            IO.Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Public Sub DynamicTemplatesComeFromTheTwoLists()
        Open("HyperLink5")
        Assert.Contains("<td>Gardening for Busy People</td>", s.LastPage)
        ' Both lists are posted in one request, with the item-template list as the postback
        ' target.
        s.PostBack("ddlItemTemplate", "", "ddlItemTemplate", "White_on_blue.ascx", "ddlAlternateTemplate", "Black_on_yellow.ascx")
        Assert.Contains("color:white;background-color:blue"">Gardening for Busy People<", s.LastPage)
        Assert.Contains("color:black;background-color:yellow"">", s.LastPage)
    End Sub

    <Fact>
    Public Sub CustomTemplateColoursPanelsAndMarksPrices()
        Open("HyperLink5")
        s.PostBack("", "", "btnCustom", "Custom template")
        Assert.Contains("background-color:White;", s.LastPage)
        Assert.Contains("background-color:Cyan;", s.LastPage)
        Assert.Contains("background-color:LightGreen;", s.LastPage)
        Assert.Contains("<b><span>Gardening for Busy People</span></b> - <span>$14.9500</span>", s.LastPage)
        ' Prices show four decimals, and this price is drawn red and bold, unlike the 14.95 one.
        Assert.Contains("<b><span>Small Talk, Big Deals</span></b> - <span style=""color:Red;font-weight:bold;"">$35.2500</span>", s.LastPage)
        Assert.Contains("<b><span>A Field Guide to Forms</span></b> - <span style=""font-style:italic;"">(unknown price)</span>", s.LastPage)
    End Sub

    ' The first cells of each row the paging grid shows, and the page number shown
    Private Function Shown() As String
        ' Builds a short summary: the first cell of the first "<tr>" row, the number of "<tr>"
        ' tags, "p" with the page box text, and one sign per button from First to Last ("-" when
        ' disabled, "+" otherwise). For example, "Basic Databases 10 p1 --++" means page 1 with
        ' First and Previous disabled.
        Return String.Join(",", Regex.Matches(s.LastPage, "<tr>\s*<td>([^<]*)<").Cast(Of Match).Select(Function(m) m.Groups(1).Value).Take(1)) &
            " " & Regex.Matches(s.LastPage, "<tr>").Count & " p" & Box("txtPage") & " " &
            String.Join("", {"btnFirst", "btnPrevious", "btnNext", "btnLast"}.Select(Function(b) If(Find("(<input [^>]*name=""" & b & """[^>]*>)", s.LastPage).Contains("disabled"), "-", "+")))
    End Function

    Private Sub Press(button As String, caption As String, Optional page As String = Nothing)
        ' When a page is given, txtPage is posted along with the button.
        If page Is Nothing Then s.PostBack("", "", button, caption) Else s.PostBack("", "", "txtPage", page, button, caption)
    End Sub

    <Fact>
    Public Sub PagingFormMovesThroughThePages()
        Open("HyperLink7")
        Assert.Contains("<td>Basic Databases</td><td>1990</td><td>0-1000-000-0</td><td>1</td><td>Ashgrove Press</td>", s.LastPage)
        Assert.Equal("Basic Databases 10 p1 --++", Shown())
        Press("btnNext", "Next")
        Assert.Equal("Visual Programming 10 p2 ++++", Shown())
        Press("btnLast", "Last")
        ' The last page shows 8 "<tr>" rows where the others show 10, and Next and Last are
        ' disabled.
        Assert.Equal("Essential Graphics Vol. 2 8 p3 ++--", Shown())
        Press("btnPrevious", "Prev")
        Assert.Equal("Visual Programming 10 p2 ++++", Shown())
        Press("btnFirst", "First")
        Assert.Equal("Basic Databases 10 p1 --++", Shown())
        Press("btnGo", "Go", "3")
        Assert.Equal("Essential Graphics Vol. 2 8 p3 ++--", Shown())
    End Sub

    <Fact>
    Public Sub PagingGoIgnoresANonNumericPageAndClampsOutOfRangeOnes()
        Open("HyperLink7")
        Press("btnNext", "Next")
        Press("btnGo", "Go", "two")
        ' A page that is not a number leaves the grid on page 2, with the box still showing "two".
        ' Then 99 goes to the last page (3) and -4 to the first.
        Assert.Equal("Visual Programming 10 ptwo ++++", Shown())
        Press("btnGo", "Go", "99")
        Assert.Equal("Essential Graphics Vol. 2 8 p3 ++--", Shown())
        Press("btnGo", "Go", "-4")
        Assert.Equal("Basic Databases 10 p1 --++", Shown())
    End Sub

    <Fact>
    Public Sub PagingSortsByPublisherNameThenDescending()
        Open("HyperLink7")
        Click(">PubName</a>", "PubName")
        ' Ascending, the first page holds five Ashgrove Press rows. Descending, it holds four
        ' Granite Peak Publishing rows.
        Assert.Equal(5, Regex.Matches(s.LastPage, "<td>Ashgrove Press</td>").Count)
        Click(">PubName</a>", "PubName")
        Assert.Equal(4, Regex.Matches(s.LastPage, "<td>Granite Peak Publishing</td>").Count)
    End Sub

    <Fact>
    Public Sub RepeaterListsPublishersAndReportsTheClickedOne()
        Open("HyperLink8")
        Assert.Contains("<br>Ashgrove Press - Denver<br>Copperleaf Media - Boston<br>", s.LastPage)
        Assert.Contains("<br>Granite Peak Publishing<br><br>6 publishers.", s.LastPage)
        ' The button is found by its value and posted as name=value, as a browser does for a
        ' clicked submit button. The second publisher listed is reported as PubId=2.
        s.PostBack("", "", Find("name=""([^""]+)"" value=""Copperleaf Media""", s.LastPage), "Copperleaf Media")
        Assert.Contains("User requested information on publisher with PubId=2", s.LastPage)
    End Sub

End Class
