<Collection("Web servers")>
Public Class ParseLibTests

    ' The corpus holds 11 pages about guides: a first page of 10 results, the last page of 1.
    Private Const Query As String = "guide"
    Private Const Matching As Integer = 11

    ' The providers whose parsers read sponsored links (Yahoo's second layout never reaches its ads).
    Private Shared ReadOnly Sponsoring As String() = {"AltaVista", "AOL", "Ask", "Clusty", "EntireWeb", "Google", "ixQuick", "LiveSearch",
                                                      "Lycos", "Mamma", "MetaCrawler", "Netscape", "Search", "WalHello"}

    ' The 21 providers of MetaProviders.XML.
    Public Shared ReadOnly Property Providers As IEnumerable(Of Object())
        Get
            Dim dsProviders As New DataSet
            dsProviders.ReadXml(SelvaDorFile("MetaProviders.XML"))
            Return From drProvider As DataRow In dsProviders.Tables("Providers").Rows Select New Object() {drProvider("Name")}
        End Get
    End Property

    <Theory>
    <MemberData(NameOf(Providers))>
    Public Sub EachParserReadsItsProvidersPagesAndFollowsTheNextPageToTheLast(ByVal Name As String)
        Dim drProvider As DataRow = Provider(Name)
        Dim sParser As String = CStr(drProvider("Parser"))
        Dim iSize As Short = PageSize(drProvider)
        Dim pLib As ParseLib.Parsers = NewParsers()
        Dim sNextURL As String = Nothing

        Dim colFirst As List(Of ParseLib.ParsedLink) = ParsePage(pLib, sParser, LoadPage(StartURL(drProvider, Query)), iSize, sNextURL)
        AssertCorpusResults(colFirst, Query)
        Assert.Equal(CInt(iSize), colFirst.Where(Function(plResult) Not plResult.Ad).Count())
        Assert.NotNull(sNextURL)

        Dim colLast As List(Of ParseLib.ParsedLink) = ParsePage(pLib, sParser, LoadPage(sNextURL), iSize, sNextURL)
        AssertCorpusResults(colLast, Query)
        Assert.Equal(Matching - iSize, colLast.Where(Function(plResult) Not plResult.Ad).Count())
        Assert.DoesNotContain(colLast.First(Function(plResult) Not plResult.Ad).Title, colFirst.Select(Function(plResult) plResult.Title))
        Assert.Null(sNextURL)

        ' The ads beside the results, read by the parsers that read sponsored links.
        Assert.Equal(Sponsoring.Contains(Name), colFirst.Concat(colLast).Any(Function(plResult) plResult.Ad))
    End Sub

    ' Its other layout: every result its own title and description, not the next one's.
    <Fact>
    Public Sub LiveSearchSecondLayoutGivesEachResultItsOwnTitleAndDescription()
        Dim drProvider As DataRow = Provider("LiveSearch")
        Dim sNextURL As String = Nothing
        Dim colResults As List(Of ParseLib.ParsedLink) = ParsePage(NewParsers(), "LiveSearchParser2", LoadPage(StartURL(drProvider, Query)), PageSize(drProvider), sNextURL)
        Assert.True(colResults.Count > 2)
        AssertCorpusResults(colResults, Query)
    End Sub

    ' A page with no result link among its links, as for a query matching nothing.
    <Fact>
    Public Sub LiveSearchPageWithoutResultsParsesWithoutAnError()
        Dim drProvider As DataRow = Provider("LiveSearch")
        Dim sFolder As String = NewFolder("parselib")
        Dim sNextURL As String = Nothing
        Assert.Empty(ParsePage(NewParsers(sFolder), "LiveSearchParser", LoadPage(StartURL(drProvider, "zebra")), PageSize(drProvider), sNextURL))
        Assert.Null(sNextURL)
        Assert.False(File.Exists(Path.Combine(sFolder, "ParseErrs.txt")))
    End Sub

    ' A link's host that begins with the letters http keeps them.
    <Fact>
    Public Sub AHostBeginningWithHttpKeepsItsName()
        Assert.Equal("httpwatch.com/guide", NewParsers().StripAllLinkPrefix("http://httpwatch.com/guide"))
    End Sub

    ' Sponsored links that run to the page's last line.
    <Fact>
    Public Sub MammaReadsSponsoredLinksToThePagesEndAndSetsTheNextPage()
        Dim wbPage As WebBrowser = LoadPage(Nothing,
            "<HTML><BODY>Web Search Results for guide <A href=""http://www.mamma.com/Mamma?query=guide&amp;start=10"">Next</A><BR>" & vbCrLf &
            "1. <A href=""http://www.homerepair.com/guide"">Home Repair Guide</A><BR>Fix it yourself.<BR>www.homerepair.com/guide [Google]<BR>" & vbCrLf &
            "2. <A href=""http://www.maps.example/guide/routes"">Map Guide</A><BR>Find the way.<BR>www.maps.example/gu... [Yahoo]<BR>" & vbCrLf &
            "Sponsored Links<BR>ads.example.com Guide books - Great deals<BR>ads.example.com<BR>shop.example.com Maps - Low prices<BR>shop.example.com" & vbCrLf &
            "</BODY></HTML>")
        Dim sNextURL As String = Nothing
        Dim colResults As List(Of ParseLib.ParsedLink) = ParsePage(NewParsers(), "MammaParser", wbPage, 10, sNextURL)
        Assert.Equal({"Home Repair Guide", "Map Guide", "Guide books", "Maps"}, colResults.Select(Function(plResult) plResult.Title))
        ' An address cut short is taken from the title's link.
        Assert.Equal("www.maps.example/guide/routes", colResults(1).DislpayURL)
        Assert.Equal("Low prices", colResults(3).Desc)
        Assert.Equal("shop.example.com", colResults(3).DislpayURL)
        Assert.Equal("http://www.mamma.com/Mamma?query=guide&start=10", sNextURL)
    End Sub

    ' Lycos' second layout: title, description and address lines after the "(Info)" line, an address cut short.
    <Fact>
    Public Sub LycosSecondLayoutReadsItsResultsAndSetsTheNextPage()
        AssertSecondLayoutReadsTwoGuides("LycosParser", "http://search.lycos.com/?query=guide&page2=1",
            "<HTML><BODY>Web Results for guide (Info)<BR>" & vbCrLf &
            "<A href=""http://www.homerepair.com/guide"">Home Repair Guide</A><BR>Fix it yourself.<BR>www.homerepair.com/gu...<BR>" & vbCrLf &
            "<A href=""http://www.maps.example/guide"">Map Guide</A><BR>Find the way.<BR>www.maps.example/guide<BR>" & vbCrLf &
            "SPONSORED LINKS<BR><A href=""?query=guide&amp;page2=1"">Next &gt;</A>" & vbCrLf &
            "</BODY></HTML>")
    End Sub

    ' Yahoo's second layout: the first title on the "WEB RESULTS" line, addresses cut short, more from a site.
    <Fact>
    Public Sub YahooSecondLayoutReadsItsResultsAndSetsTheNextPage()
        AssertSecondLayoutReadsTwoGuides("YahooParser", "http://search.yahoo.com/search?p=guide&b=11",
            "<HTML><BODY>WEB RESULTS <A href=""http://www.homerepair.com/guide"">Home Repair Guide</A><BR>Fix it yourself.<BR>www.homerepair.com/gu... - Cached<BR>" & vbCrLf &
            "<A href=""http://www.maps.example/guide"">Map Guide</A><BR>Find the way.<BR>www.maps.example/gu... - Cached<BR>More results from www.maps.example<BR>" & vbCrLf &
            "SPONSOR RESULTS<BR>Guide Books<BR>Great deals.<BR>ads.example.com<BR><A href=""http://search.yahoo.com/search?p=guide&amp;b=11"">Next &gt;</A>" & vbCrLf &
            "</BODY></HTML>")
    End Sub

    ' The parser reads the page's two guides (title, description, whole address) and its next page.
    Private Sub AssertSecondLayoutReadsTwoGuides(ByVal Parser As String, ByVal NextURL As String, ByVal Html As String)
        Dim sNextURL As String = Nothing
        Dim colResults As List(Of ParseLib.ParsedLink) = ParsePage(NewParsers(), Parser, LoadPage(Nothing, Html), 10, sNextURL)
        Assert.Equal({"Home Repair Guide", "Map Guide"}, colResults.Select(Function(plResult) plResult.Title))
        Assert.Equal({"Fix it yourself.", "Find the way."}, colResults.Select(Function(plResult) plResult.Desc))
        Assert.Equal({"www.homerepair.com/guide", "www.maps.example/guide"}, colResults.Select(Function(plResult) plResult.DislpayURL))
        Assert.Equal(NextURL, sNextURL)
    End Sub

End Class
