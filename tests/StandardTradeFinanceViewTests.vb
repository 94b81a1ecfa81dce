' Uses StandardTradeFinanceView.aspx on the running site (started by "bash run.sh test") as a
' browser does: each postback sends back the hidden fields of the last page with the box values.
Public Class StandardTradeFinanceViewTests

    Private Const PageUrl As String = "http://127.0.0.1:8080/StandardTradeFinanceView.aspx"
    ''' <summary>
    ''' Prefix that the page's content placeholder adds to each server control's name, so
    ''' "uxFromDate" must post as Box &amp; "uxFromDate".
    ''' </summary>
    Private Const Box As String = "ctl00$CPH_HelpDesk$"
    ''' <summary>
    ''' The cookie container carries the session cookie from one request to the next, so each
    ''' postback reaches the same server session as the page it came from.
    ''' </summary>
    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer})
    Private html As String

    Public Sub New()
        ' xUnit makes a new instance for each test, so every test starts from a freshly loaded
        ' page.
        html = client.GetStringAsync(PageUrl).Result
    End Sub

    Private Sub Post(ByVal fromDate As String, ByVal toDate As String, ByVal systemId As String, ByVal product As String, ByVal ParamArray extra As String())
        Dim fields As New Dictionary(Of String, String)
        ' Copies each hidden field whose name starts with two underscores, such as view state,
        ' from the last page. The pattern needs name, id and value in that order. HtmlDecode
        ' undoes the entity encoding of the attribute value.
        For Each field As Match In Regex.Matches(html, "name=""(__\w+)"" id=""\w+"" value=""([^""]*)""")
            fields(field.Groups(1).Value) = WebUtility.HtmlDecode(field.Groups(2).Value)
        Next
        fields(Box & "uxFromDate") = fromDate
        fields(Box & "uxToDate") = toDate
        fields(Box & "uxSystemID") = systemId
        fields(Box & "uxProduct") = product
        ' The extra values are name/value pairs, so their count must be even, or extra(i + 1) goes
        ' out of range.
        For i As Integer = 0 To extra.Length - 1 Step 2
            fields(extra(i)) = extra(i + 1)
        Next
        ' Replacing html means the next Post sends this response's hidden fields, as a browser
        ' would.
        html = client.PostAsync(PageUrl, New FormUrlEncodedContent(fields)).Result.Content.ReadAsStringAsync().Result
    End Sub

    Private Sub Search(ByVal fromDate As String, ByVal toDate As String, Optional ByVal systemId As String = "", Optional ByVal product As String = "0")
        ' ASP.NET knows which button was clicked from the button's name posted with its caption as
        ' its value.
        Post(fromDate, toDate, systemId, product, Box & "uxSearch", "Search")
    End Sub

    ' The System Ids of the rows that the grid shows.
    Private Function Rows() As String
        ' Joins the ids with single spaces, so an empty grid gives "".
        Return String.Join(" ", Regex.Matches(html, "class=""lc_link"">(\d+)<").Select(Function(row) row.Groups(1).Value))
    End Function

    <Fact>
    Public Sub PageOpensWithItsForm()
        Assert.Contains("Standard Trade Finance", html)
        Assert.Contains("onKeyPress=""return MaskNumeric(event);""", html)
        Assert.Contains("function MaskNumeric(e)", html)
        Assert.Matches("<option value=""0"">--Select--</option>\s*<option value=""LC"">Letter Of Credit</option>\s*<option value=""SG"">Shipping Guarantee</option>\s*<option value=""BG"">Bank Guarantee</option>\s*<option value=""EL"">Export Letter Of Credit</option>", html)
        Assert.Contains("name=""ctl00$CPH_HelpDesk$uxFromDate""", html)
        Assert.Contains("name=""ctl00$CPH_HelpDesk$uxToDate""", html)
        Assert.Contains("value=""Search""", html)
        Assert.Contains("value=""Clear""", html)
    End Sub

    <Fact>
    Public Sub SearchShowsTheFirstPageOfTheRange()
        Search("01/01/2026", "31/01/2026")
        Assert.Equal("1001 1002 1003 1004 1005 1006 1007 1008 1009 1010", Rows())
        Assert.Contains("<td align=""left"">Letter Of Credit</td><td align=""left"">01 Jan 2026</td><td align=""left"">LC expiry</td><td align=""left"">asmith</td>", html)
    End Sub

    <Fact>
    Public Sub PagingShowsTheRestOfTheRangeAndNothingOutsideIt()
        Search("01/01/2026", "31/01/2026")
        ' An __EVENTTARGET naming the grid with the argument "Page$2" is the postback that a grid
        ' pager link makes. The boxes still carry the range. The first page held ten rows, so page
        ' 2 of the twelve January rows holds 1011 and 1012.
        Post("01/01/2026", "31/01/2026", "", "0", "__EVENTTARGET", Box & "uxStdTradeGrid", "__EVENTARGUMENT", "Page$2")
        Assert.Equal("1011 1012", Rows())
    End Sub

    <Fact>
    Public Sub SearchNarrowsBySystemIdAndByProduct()
        Search("01/01/2026", "31/01/2026", "1005")
        Assert.Equal("1005", Rows())
        Search("01/01/2026", "31/01/2026", "", "LC")
        Assert.Equal("1001 1005 1009 1012", Rows())
    End Sub

    <Fact>
    Public Sub NoMatchClearsTheGridAndSaysSo()
        Search("01/01/2026", "31/01/2026")
        ' The earlier search fills the grid, so this check shows that System Id 1, which matches
        ' no row, empties it.
        Search("01/01/2026", "31/01/2026", "1", "0")
        Assert.Equal("", Rows())
        Assert.Contains("alert(""Record does not exists."");", html)
    End Sub

    <Fact>
    Public Sub InputChecksWarnAndEmptyTheGridButLetEqualDatesPass()
        Dim cases As String(,) = {
            {"", "31/01/2026", "Enter From Date"},
            {"01/01/2026", "", "Enter To Date"},
            {"01/2026", "31/01/2026", "Enter From Date in proper  format(DD/MM/YYYY)"},
            {"01/01/2026", "31/13/2026", "Enter To Date in proper  format(DD/MM/YYYY)"},
            {"01/02/2026", "31/01/2026", "To Date should be greater  than From Date"}}
        ' Equal dates are allowed, and only 1012 falls on 31 January.
        Search("31/01/2026", "31/01/2026")
        Assert.Equal("1012", Rows())
        For i As Integer = 0 To cases.GetLength(0) - 1
            ' A good search first fills the grid, so each case proves that bad input empties it.
            Search("01/01/2026", "31/01/2026")
            Search(cases(i, 0), cases(i, 1))
            Assert.Contains("alert(""Warning: " & cases(i, 2) & """);", html)
            Assert.Equal("", Rows())
        Next
        Search("01/01/2026", "31/01/2026", "12a")
        Assert.Contains("alert(""Conversion from string \""12a\"" to type \u0027Integer\u0027 is not valid."");", html)
        Assert.Equal("", Rows())
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheBoxesAndTheGrid()
        Search("01/01/2026", "31/01/2026", "1005", "LC")
        Assert.Equal("1005", Rows())
        ' Clear is posted with the boxes still filled, so the checks show the server blanking them
        ' and resetting the product list to --Select--.
        Post("01/01/2026", "31/01/2026", "1005", "LC", Box & "uxClear", "Clear")
        Assert.Equal("", Rows())
        Assert.DoesNotContain("value=""1005""", html)
        Assert.DoesNotContain("value=""01/01/2026""", html)
        Assert.DoesNotContain("value=""31/01/2026""", html)
        Assert.Contains("<option selected=""selected"" value=""0"">--Select--</option>", html)
    End Sub

End Class
