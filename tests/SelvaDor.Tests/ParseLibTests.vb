<Collection("Web servers")>
Public Class ParseLibTests

    ' The corpus holds 11 pages about guides: a first page of 10 results, the last page of 1.
    Private Const Query As String = "guide"
    Private Const Matching As Integer = 11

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
        Assert.Equal(CInt(iSize), colFirst.Count)
        Assert.NotNull(sNextURL)

        Dim colLast As List(Of ParseLib.ParsedLink) = ParsePage(pLib, sParser, LoadPage(sNextURL), iSize, sNextURL)
        AssertCorpusResults(colLast, Query)
        Assert.Equal(Matching - iSize, colLast.Count)
        Assert.DoesNotContain(colLast(0).Title, colFirst.Select(Function(plResult) plResult.Title))
        Assert.Null(sNextURL)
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

    ' Sponsored links that run to the page's last line.
    <Fact>
    Public Sub MammaReadsSponsoredLinksToThePagesEndAndSetsTheNextPage()
        Dim wbPage As WebBrowser = LoadPage(Nothing,
            "<HTML><BODY>Web Search Results for guide <A href=""http://www.mamma.com/Mamma?query=guide&amp;start=10"">Next</A><BR>" & vbCrLf &
            "1. <A href=""http://www.homerepair.com/guide"">Home Repair Guide</A><BR>Fix it yourself.<BR>www.homerepair.com/guide [Google]<BR>" & vbCrLf &
            "Sponsored Links<BR>ads.example.com Guide books - Great deals<BR>ads.example.com<BR>shop.example.com Maps - Low prices<BR>shop.example.com" & vbCrLf &
            "</BODY></HTML>")
        Dim sNextURL As String = Nothing
        Dim colResults As List(Of ParseLib.ParsedLink) = ParsePage(NewParsers(), "MammaParser", wbPage, 10, sNextURL)
        Assert.Equal({"Home Repair Guide", "Guide books", "Maps"}, colResults.Select(Function(plResult) plResult.Title))
        Assert.Equal("Low prices", colResults(2).Desc)
        Assert.Equal("shop.example.com", colResults(2).DislpayURL)
        Assert.Equal("http://www.mamma.com/Mamma?query=guide&start=10", sNextURL)
    End Sub

End Class
