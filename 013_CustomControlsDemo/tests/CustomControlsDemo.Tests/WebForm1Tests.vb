Imports System.Text.RegularExpressions

''' <summary>
''' Fixture for sample 013 that starts from WebForm1.aspx, shared by all tests of WebForm1Tests.
''' </summary>
Public Class Site013
    Inherits WebSite
    Public Sub New()
        MyBase.New("013", "WebForm1.aspx")
    End Sub
End Class

' WebForm1 with the controls of 016's CustomControlLibrary, driven over HTTP as a browser does
Public Class WebForm1Tests
    Implements IClassFixture(Of Site013)

    Private ReadOnly site As Site013

    Public Sub New(s As Site013)
        site = s
        site.Cookies = New Net.CookieContainer()
        ' The fixture is shared and one test sets an old browser's user agent, so it is cleared
        ' here before the fresh GET.
        site.UserAgent = Nothing
        site.Get("WebForm1.aspx")
    End Sub

    ' Names of the inputs inside a control, in page order
    Private Function Inputs(control As String) As String()
        ' The control name goes into the pattern unescaped, which suits plain IDs such as
        ' "Multiplier1"; matches come back in page order.
        Return Regex.Matches(site.LastPage, "name=""(" & control & "\$\w+)""").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    Private Function Value(name As String) As String
        Dim tag = Regex.Match(site.LastPage, "<input[^>]*name=""" & Regex.Escape(name) & """[^>]*>").Value
        ' Attribute values are HTML-encoded in the page, so the value is decoded before it is
        ' compared.
        Return Net.WebUtility.HtmlDecode(Regex.Match(tag, "value=""([^""]*)""").Groups(1).Value)
    End Function

    ' Types two operands into the control's text boxes and clicks its "=" button (a postback)
    Private Function Multiply(control As String, a As String, b As String) As String
        ' Assumes the control's first three inputs are the two operands and the "=" button, and
        ' that the fourth holds the result.
        Dim n = Inputs(control)
        site.PostBack("", "", n(0), a, n(1), b, n(2), " = ")
        Return Value(n(3))
    End Function

    Private Function Label(id As String) As String
        Return Regex.Match(site.LastPage, "<span id=""" & id & """>([^<]*)<").Groups(1).Value
    End Function

    <Fact>
    Public Sub FirstControlRendersItsButtonWithItsText()
        Assert.Contains("<input type=""button"" Value=""My first control"">", site.LastPage)
    End Sub

    <Fact>
    Public Sub MultiplierMultipliesOnTheServerAndFlagsANonNumber()
        ' "six" cannot be parsed, so the result box shows "# ERR #" instead of a product.
        Assert.Equal("42", Multiply("Multiplier1", "6", "7"))
        Assert.Equal("# ERR #", Multiply("Multiplier1", "six", "7"))
    End Sub

    <Fact>
    Public Sub MultiplierExUsesClientScriptOnlyWhereTheBrowserSupportsIt()
        ' With IE 6 the page carries the MultiplierExecute script and a button that calls it with
        ' the three boxes' IDs; with IE 4.01 neither is emitted, and a server postback gives 2.5 ×
        ' 4 = 10.
        site.UserAgent = "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.1)"
        site.Get("WebForm1.aspx")
        Assert.Contains("function MultiplierExecute(txt1, txt2, txt3)", site.LastPage)
        Assert.Matches("<input type=""button""[^>]*onClick=""javascript:MultiplierExecute\(MultiplierEx1_\w+,MultiplierEx1_\w+,MultiplierEx1_\w+\);""", site.LastPage)

        ' No W3C DOM: a plain submit button, and the server multiplies
        site.UserAgent = "Mozilla/4.0 (compatible; MSIE 4.01; Windows 98)"
        site.Get("WebForm1.aspx")
        Assert.DoesNotContain("MultiplierExecute", site.LastPage)
        Assert.Equal("10", Multiply("MultiplierEx1", "2.5", "4"))
    End Sub

    <Fact>
    Public Sub NavigateRibbonLinksChangeThePageWithinOneToAHundred()
        ' Each step checks that the link renders its __doPostBack call (with &#39; encoding the
        ' quotes) and then posts it. Next at 100 stays at 100 and Previous at 1 stays at 1, so the
        ' page is held within 1 to 100.
        For Each stepTo In {"Next:2", "Last:100", "Next:100", "Previous:99", "First:1", "Previous:1"}
            Dim cmd = stepTo.Split(":"c)
            Assert.Contains("__doPostBack(&#39;NavigateRibbon1&#39;,&#39;" & cmd(0) & "&#39;)", site.LastPage)
            site.PostBack("NavigateRibbon1", cmd(0))
            Assert.Equal("Page # is " & cmd(1), Label("lblPageNumber"))
        Next
    End Sub

    <Fact>
    Public Sub ComboBoxExListsItsItemsAndReportsAChange()
        Assert.Equal({"First", "Second", "Third"}, Regex.Matches(site.LastPage, "<option value=""\d"">\s*(\w+)\s*</option>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
        Assert.Contains("onchange=""__doPostBack(&#39;ComboBoxEx1&#39;", site.LastPage)
        ' Posting "2" as the select's value, with the combo as the postback target, raises the
        ' change; the label shows index 2 and that option is marked selected.
        site.PostBack("ComboBoxEx1", "", "ComboBoxEx1", "2")
        Assert.Equal("SelectedIndex is 2", Label("lblSelIndex"))
        Assert.Matches("<option value=""2"" selected=""selected"">", site.LastPage)
    End Sub

    <Fact>
    Public Sub TableControlRendersThreeRowsOfFourCells()
        ' Joins each row's cell texts with spaces; every tr on the page is counted, so the page
        ' must hold exactly these three rows.
        Dim rows = Regex.Matches(site.LastPage, "<tr>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().
            Select(Function(r) String.Join(" ", Regex.Matches(r.Value, "<td>([^<]*)</td>").Cast(Of Match)().Select(Function(c) c.Groups(1).Value)))
        Assert.Equal({"1,1 1,2 1,3 1,4", "2,1 2,2 2,3 2,4", "3,1 3,2 3,3 3,4"}, rows)
    End Sub
End Class
