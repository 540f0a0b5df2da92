' Stands in for the 21 search providers' web servers, which are not reachable here. Each answers
' its own search addresses (the start URL of MetaProviders.XML, the advanced URL UrlLib builds and
' the next-page URL its parser builds) with a result page ranked from the corpus, laid out the way
' that provider's parser in ParseLib reads it. The body is written as lines joined by <BR>, so the
' page's text (Body.OuterText) comes out line for line, and links are written as IE wrote them
' (upper-case tag, simple attributes unquoted, href last). A page with results also carries a few
' sponsored entries for the query (ads.txt), where and as that provider's parser reads them.

Module ResultPages

    Private Const Amp As String = "&amp;"
    Private ReadOnly sEngines As String() = {"Google", "Yahoo", "Ask", "Live Search"}
    Private Const AdCount As Integer = 3

    ''' <summary>
    ''' The provider whose search address this request is, or "" for any other page.
    ''' </summary>
    Public Function ProviderOfRequest(ByVal oRequest As WebRequestInfo) As String
        Dim sPath As String = LCase(oRequest.Path)
        Try
            Select Case oRequest.Host
                Case "www.alexa.com", "alexa.com"
                    If sPath = "/search" Or Left(sPath, 17) = "/data/ds/linksin/" Then Return "Alexa"
                Case "www.altavista.com", "altavista.com"
                    If sPath = "/web/results" Then Return "AltaVista"
                Case "search.aol.com"
                    If sPath = "/aol/search" Then Return "AOL"
                Case "www.ask.com", "ask.com"
                    If sPath = "/web" Then Return "Ask"
                Case "clusty.com", "www.clusty.com"
                    If sPath = "/search" Then Return "Clusty"
                Case "www.entireweb.com", "entireweb.com"
                    If sPath = "/query" Then Return "EntireWeb"
                Case "www.exalead.com", "exalead.com"
                    If sPath = "/search/results" Then Return "Exalead"
                Case "www.ezilon.com", "ezilon.com"
                    If sPath = "/cgi-bin/jump_us/jump_search.cgi" Then Return "Ezilon"
                Case "www.gigablast.com", "gigablast.com"
                    If sPath = "/search" Then Return "GigaBlast"
                Case "www.google.com", "google.com"
                    If sPath = "/search" Then Return "Google"
                Case "us2.ixquick.com", "www.ixquick.com", "ixquick.com"
                    If sPath = "/do/metasearch.pl" Then Return "ixQuick"
                Case "www.izito.com", "izito.com"
                    If sPath = "/" And oRequest.Query <> "" Then Return "Izito"
                Case "www.killerinfo.com", "killerinfo.com"
                    If sPath = "/vivisimo/cgi-bin/query-meta" Then Return "KillerInfo"
                Case "search.live.com"
                    If sPath = "/results.aspx" Then Return "LiveSearch"
                Case "search.lycos.com"
                    If sPath = "/" And oRequest.Query <> "" Then Return "Lycos"
                Case "www.mamma.com", "mamma.com"
                    If sPath = "/mamma" Then Return "Mamma"
                Case "www.metacrawler.com", "metacrawler.com"
                    If sPath.StartsWith("/metacrawler/ws/results/web/") Then Return "MetaCrawler"
                Case "search.netscape.com"
                    If sPath = "/search/search" Then Return "Netscape"
                Case "www.search.com", "search.com"
                    If sPath = "/search" Then Return "Search"
                Case "www.walhello.info", "walhello.info"
                    If sPath = "/search" Then Return "WalHello"
                Case "search.yahoo.com"
                    If sPath = "/search" Then Return "Yahoo"
            End Select
        Catch ex As Exception
            LogError(ex, oRequest.URL)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Reads the query from the provider's own parameter names: the simple search, the names its
    ''' advanced URL uses, its paging value and its page size.
    ''' </summary>
    Private Function ReadSearchQuery(ByVal Provider As String, ByVal oRequest As WebRequestInfo) As SearchQuery
        Dim oQuery As New SearchQuery
        Dim P As Dictionary(Of String, String) = oRequest.Params
        Try
            Select Case Provider
                Case "Alexa"
                    If LCase(Left(oRequest.Path, 17)) = "/data/ds/linksin/" Then
                        AddLinkTerms(oQuery, WebUtility.UrlDecode(Mid(oRequest.Path, 18)))
                    Else
                        AddParams(oQuery, P, "q", "q_pipe", "q_quotes")
                        AddParams(oQuery, P, "q_minus", Excluding:=True)
                        AddDomain(oQuery, P, "site")
                    End If
                    ReadPaging(oQuery, P, "p", 1, True, "count")
                Case "AltaVista"
                    AddParams(oQuery, P, "q", "aqa", "aqo", "aqp")
                    AddParams(oQuery, P, "aqn", Excluding:=True)
                    ReadPaging(oQuery, P, "stq", 0, False, "nbq")
                Case "AOL", "Netscape"
                    AddParams(oQuery, P, "query", "q", "as_q", "as_epq", "as_oq")
                    AddParams(oQuery, P, "as_eq", Excluding:=True)
                    AddDomain(oQuery, P, "ex_as_sitesearch")
                    If P.ContainsKey("as_lq") Then AddLinkTerms(oQuery, P("as_lq"))
                    ReadPaging(oQuery, P, "page", 1, True, "count_override")
                Case "Ask"
                    AddParams(oQuery, P, "q")
                    ReadPaging(oQuery, P, "page", 1, True, "")
                Case "Clusty", "KillerInfo"
                    AddParams(oQuery, P, "query")
                    If P.ContainsKey("v:state") Then
                        Dim mState As RegularExpressions.Match = RegularExpressions.Regex.Match(P("v:state"), "root-(\d+)-(\d+)")
                        If mState.Success Then
                            oQuery.Offset = CInt(mState.Groups(1).Value)
                            SetPageSize(oQuery, mState.Groups(2).Value)
                        End If
                    End If
                Case "EntireWeb"
                    AddParams(oQuery, P, "q")
                    ReadPaging(oQuery, P, "offset", 0, False, "n")
                Case "Exalead"
                    AddParams(oQuery, P, "q")
                    ReadPaging(oQuery, P, "start_index", 0, False, "elements_per_page")
                Case "Ezilon"
                    AddParams(oQuery, P, "q")
                    ReadPaging(oQuery, P, "start", 0, False, "")
                Case "GigaBlast"
                    AddParams(oQuery, P, "q", "plus", "quote1", "quote2")
                    AddParams(oQuery, P, "minus", Excluding:=True)
                    AddDomain(oQuery, P, "url")
                    If P.ContainsKey("link") Then AddLinkTerms(oQuery, P("link"))
                    ReadPaging(oQuery, P, "s", 0, False, "n")
                Case "Google"
                    AddParams(oQuery, P, "q", "as_q", "as_epq", "as_oq")
                    AddParams(oQuery, P, "as_eq", Excluding:=True)
                    AddDomain(oQuery, P, "as_sitesearch")
                    If P.ContainsKey("as_lq") Then AddLinkTerms(oQuery, P("as_lq"))
                    ReadPaging(oQuery, P, "start", 0, False, "num")
                Case "ixQuick"
                    AddParams(oQuery, P, "query")
                    ReadPaging(oQuery, P, "startat", 0, False, "")
                Case "Izito"
                    AddParams(oQuery, P, "query", "q_and", "q_or", "q_phr")
                    AddParams(oQuery, P, "q_not", Excluding:=True)
                    AddDomain(oQuery, P, "domain")
                    ReadPaging(oQuery, P, "page", 1, True, "pp")
                Case "LiveSearch"
                    AddParams(oQuery, P, "q")
                    ReadPaging(oQuery, P, "first", 1, False, "")
                Case "Lycos"
                    AddParams(oQuery, P, "query")
                    AddDomain(oQuery, P, "dfi")
                    ReadPaging(oQuery, P, "page2", 0, True, "")
                Case "Mamma"
                    AddParams(oQuery, P, "query")
                    ReadPaging(oQuery, P, "start", 0, False, "rpp")
                Case "MetaCrawler"
                    ' .../results/web/<terms>/<first result, from 1>/...
                    Dim sParts As String() = Split(Mid(oRequest.Path, 29), "/")
                    AddTerms(oQuery, WebUtility.UrlDecode(sParts(0)))
                    If sParts.Length > 1 AndAlso Val(sParts(1)) > 1 Then oQuery.Offset = CInt(Val(sParts(1))) - 1
                    AddDomain(oQuery, P, "domaint")
                Case "Search"
                    AddParams(oQuery, P, "q", "q.lit", "q.or")
                    AddParams(oQuery, P, "q.not", Excluding:=True)
                    AddDomain(oQuery, P, "q.site")
                    If P.ContainsKey("q.link") Then AddLinkTerms(oQuery, P("q.link"))
                    ReadPaging(oQuery, P, "nav", 0, False, "")
                Case "WalHello"
                    AddParams(oQuery, P, "key")
                    ReadPaging(oQuery, P, "page", 1, True, "")
                Case "Yahoo"
                    AddParams(oQuery, P, "p")
                    ReadPaging(oQuery, P, "b", 1, False, "n")
            End Select
        Catch ex As Exception
            LogError(ex, oRequest.URL)
        End Try
        Return oQuery
    End Function

    Private Sub AddParams(ByVal Query As SearchQuery, ByVal P As Dictionary(Of String, String), ByVal ParamArray Names As String())
        Try
            For Each sName As String In Names
                If P.ContainsKey(sName) Then AddTerms(Query, P(sName))
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub AddParams(ByVal Query As SearchQuery, ByVal P As Dictionary(Of String, String), ByVal Name As String, ByVal Excluding As Boolean)
        Try
            If P.ContainsKey(Name) Then AddTerms(Query, P(Name), Excluding)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub AddDomain(ByVal Query As SearchQuery, ByVal P As Dictionary(Of String, String), ByVal Name As String)
        Try
            If P.ContainsKey(Name) AndAlso Trim(P(Name)) <> "" Then AddTerms(Query, "site:" & Trim(P(Name)))
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Pages that link to a site, asked as "link:site".
    ''' </summary>
    Private Sub AddLinkTerms(ByVal Query As SearchQuery, ByVal Domain As String)
        Try
            If Trim(Domain) <> "" Then AddTerms(Query, "link:" & Trim(Domain))
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the offset from the paging value: a page number (from Base) when IsPage, otherwise a
    ''' result position (from Base). The page size comes first from its own parameter.
    ''' </summary>
    Private Sub ReadPaging(ByVal Query As SearchQuery, ByVal P As Dictionary(Of String, String), ByVal Name As String, _
                           ByVal Base As Integer, ByVal IsPage As Boolean, ByVal SizeName As String)
        Try
            If SizeName <> "" AndAlso P.ContainsKey(SizeName) Then SetPageSize(Query, P(SizeName))
            If P.ContainsKey(Name) AndAlso IsNumeric(P(Name)) Then
                Dim iValue As Integer = CInt(Val(P(Name))) - Base
                If IsPage Then iValue *= Query.PageSize
                If iValue > 0 Then Query.Offset = iValue
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub SetPageSize(ByVal Query As SearchQuery, ByVal Size As String)
        Try
            If IsNumeric(Size) AndAlso Val(Size) >= 1 Then
                Query.PageSize = CInt(Math.Min(100, Val(Size)))
                Query.SizeAsked = True
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Searches the corpus for the provider and builds its page of results.
    ''' </summary>
    Public Function ResultPage(ByVal Provider As String, ByVal oRequest As WebRequestInfo) As WebReply
        Try
            Dim oQuery As SearchQuery = ReadSearchQuery(Provider, oRequest)
            Dim colHits As List(Of CorpusEntry) = RankedEntries(oQuery, Provider)
            Dim colPage As New List(Of CorpusEntry)
            If oQuery.Offset < colHits.Count Then
                colPage = colHits.GetRange(oQuery.Offset, Math.Min(oQuery.PageSize, colHits.Count - oQuery.Offset))
            End If

            Dim colAds As New List(Of CorpusEntry)
            If colPage.Count > 0 Then
                colAds = RankedEntries(oQuery, Provider, True)
                If colAds.Count > AdCount Then colAds = colAds.GetRange(0, AdCount)
            End If

            Dim oPage As New ResultPageBuilder(Provider, oQuery, colPage, colHits.Count, colAds)
            Return New WebReply(oPage.Html(), Provider & " page: results " & oPage.FirstNumber & "-" & oPage.LastNumber & _
                                " of " & colHits.Count & " for """ & oQuery.Text & """" & IIf(oPage.HasNext, ", next page linked", ""))
        Catch ex As Exception
            LogError(ex, oRequest.URL)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Lays out one provider's result page as lines of its text.
    ''' </summary>
    Private Class ResultPageBuilder
        Private sProvider As String
        Private oQuery As SearchQuery
        Private colPage As List(Of CorpusEntry)
        Private iTotal As Integer
        Private colAds As List(Of CorpusEntry)
        Private colLines As New List(Of String)

        Public Sub New(ByVal Provider As String, ByVal Query As SearchQuery, ByVal Page As List(Of CorpusEntry), ByVal Total As Integer, _
                       ByVal Ads As List(Of CorpusEntry))
            sProvider = Provider
            oQuery = Query
            colPage = Page
            iTotal = Total
            colAds = Ads
        End Sub

        Public ReadOnly Property FirstNumber() As Integer
            Get
                Return IIf(colPage.Count = 0, 0, oQuery.Offset + 1)
            End Get
        End Property

        Public ReadOnly Property LastNumber() As Integer
            Get
                Return oQuery.Offset + colPage.Count
            End Get
        End Property

        Public ReadOnly Property HasNext() As Boolean
            Get
                Return oQuery.Offset + oQuery.PageSize < iTotal
            End Get
        End Property

        Private ReadOnly Property NextOffset() As Integer
            Get
                Return oQuery.Offset + oQuery.PageSize
            End Get
        End Property

        Private ReadOnly Property PageNumber() As Integer
            Get
                Return oQuery.Offset \ oQuery.PageSize + 1
            End Get
        End Property

        ' The query as the page shows it and as a link carries it.
        Private ReadOnly Property Shown() As String
            Get
                Return HtmlText(oQuery.Text)
            End Get
        End Property

        Private ReadOnly Property Q() As String
            Get
                Return UrlArg(oQuery.Text)
            End Get
        End Property

        ' "&amp;name=size" when the request named a page size, so the next page keeps it.
        Private Function SizeArg(ByVal Name As String) As String
            If oQuery.SizeAsked Then Return Amp & Name & "=" & oQuery.PageSize
            Return ""
        End Function

        Private Function Link(ByVal Href As String, ByVal Text As String) As String
            Return "<A href=""" & Href & """>" & Text & "</A>"
        End Function

        ' An ad as one link whose text is its lines (title, description, address).
        Private Function AdLink(ByVal Attributes As String, ByVal Href As String, ByVal ParamArray Lines As String()) As String
            Return "<A " & Attributes & "href=""" & Href & """>" & String.Join("<BR>", Lines) & "</A>"
        End Function

        Private Function Engine(ByVal Entry As CorpusEntry) As String
            Return sEngines((Entry.Index + Len(sProvider)) Mod sEngines.Length)
        End Function

        Private Sub Add(ByVal ParamArray Lines As String())
            colLines.AddRange(Lines)
        End Sub

        Public Function Html() As String
            Dim sTitle As String = sProvider
            Try
                Select Case sProvider
                    Case "Alexa" : AlexaPage()
                    Case "AltaVista" : AltaVistaPage()
                    Case "AOL" : AOLPage("http://www.aol.com/", "AOL")
                    Case "Netscape" : AOLPage("http://www.netscape.com/", "Netscape")
                    Case "Ask" : AskPage()
                    Case "Clusty" : ClustyPage()
                    Case "EntireWeb" : EntireWebPage()
                    Case "Exalead" : ExaleadPage()
                    Case "Ezilon" : EzilonPage()
                    Case "GigaBlast" : GigaBlastPage()
                    Case "Google" : GooglePage()
                    Case "ixQuick" : ixQuickPage()
                    Case "Izito" : IzitoPage()
                    Case "KillerInfo" : KillerInfoPage()
                    Case "LiveSearch" : LiveSearchPage()
                    Case "Lycos" : LycosPage()
                    Case "Mamma" : MammaPage()
                    Case "MetaCrawler" : MetaCrawlerPage()
                    Case "Search" : SearchPage()
                    Case "WalHello" : WalHelloPage()
                    Case "Yahoo" : YahooPage()
                End Select
            Catch ex As Exception
                LogError(ex, sProvider)
            End Try
            Return "<HTML><HEAD><TITLE>" & HtmlText(oQuery.Text & " - " & sTitle & " Search") & "</TITLE></HEAD>" & vbCrLf & _
                   "<BODY>" & vbCrLf & String.Join("<BR>" & vbCrLf, colLines.ToArray()) & vbCrLf & "</BODY></HTML>"
        End Function

        ' Results: title link, snippet, address, "Site info for" link; next page by id.
        Private Sub AlexaPage()
            Add(Link("http://www.alexa.com/", "Alexa"), "Search", "Top Sites", "Site Info")
            Add("Web Search Results for " & Shown)
            If colPage.Count = 0 Then
                Add("No results found", "", "Alexa Internet")
                Exit Sub
            End If
            Add("Results " & FirstNumber & " - " & LastNumber & " of " & iTotal)
            For Each oEntry As CorpusEntry In colPage
                Add(Link(oEntry.URL, HtmlText(oEntry.Title)), HtmlText(oEntry.Description), HtmlText(oEntry.ShownURL), _
                    Link("http://www.alexa.com/siteinfo/" & oEntry.Host, "Site info for " & oEntry.Host), "")
            Next
            If HasNext Then Add("<A href=""http://www.alexa.com/search?q=" & Q & Amp & "p=" & (PageNumber + 1) & SizeArg("count") & """ id=search_more_results>More results</A>")
            Add("Alexa Internet")
        End Sub

        ' "AltaVista found" line from line 6 on; blocks of title, snippet, address; pager last. Ads
        ' come first, after "Sponsored Matches", in the same blocks.
        Private Sub AltaVistaPage()
            Add(Link("http://www.altavista.com/", "AltaVista"), "Web", "Images", "Video", "News", "")
            If colAds.Count > 0 Then Add("Sponsored Matches")
            For Each oAd As CorpusEntry In colAds
                Add(Link(oAd.URL, HtmlText(oAd.Title)), HtmlText(oAd.Description), HtmlText(oAd.ShownURL), "")
            Next
            Add("AltaVista found " & iTotal & " results")
            For Each oEntry As CorpusEntry In colPage
                Add(Link(oEntry.URL, HtmlText(oEntry.Title)), HtmlText(oEntry.Description), HtmlText(oEntry.ShownURL), "")
            Next
            If colPage.Count = 0 Then Add("", "No results found.")
            Add("Result Page: " & PageNumber & IIf(HasNext, " " & Link("http://www.altavista.com/web/results?q=" & Q & Amp & "stq=" & NextOffset & SizeArg("nbq"), "Next &gt;&gt;"), ""))
        End Sub

        ' AOL and Netscape: title links of class find, snippet, address with " - Cached". Ads follow:
        ' redirect links (id redirLink0...) of title, snippet and address.
        Private Sub AOLPage(ByVal Home As String, ByVal Name As String)
            Add(Link(Home, Name) & " Search", "Web Results for " & Shown)
            If colPage.Count = 0 Then Add("Your search returned no results.", "")
            For Each oEntry As CorpusEntry In colPage
                Add("<A class=find href=""" & oEntry.URL & """>" & HtmlText(oEntry.Title) & "</A>", HtmlText(oEntry.Description), _
                    HtmlText(oEntry.ShownURL) & " - Cached", "")
            Next
            For iAd As Integer = 0 To colAds.Count - 1
                Add(AdLink("id=redirLink0" & (iAd + 1) & " ", "redir?src=ads" & Amp & "u=" & Uri.EscapeDataString(colAds(iAd).URL), _
                           HtmlText(colAds(iAd).Title), HtmlText(colAds(iAd).Description), HtmlText(colAds(iAd).ShownURL)))
            Next
            If HasNext Then Add(Link("search?query=" & Q & Amp & "page=" & (PageNumber + 1) & SizeArg("count_override"), "Next"))
            Add("Privacy Policy | Terms of Use", "Copyright " & Name)
        End Sub

        ' Title links of class L4 with href last; the snippet is the line above the address. Ads come
        ' first: links of class nu holding title, snippet and address.
        Private Sub AskPage()
            Add(Link("http://www.ask.com/", "Ask.com"), "Web results for " & Shown)
            For Each oAd As CorpusEntry In colAds
                Add(AdLink("class=nu ", oAd.URL, HtmlText(oAd.Title), HtmlText(oAd.Description), HtmlText(oAd.ShownURL)))
            Next
            If colPage.Count = 0 Then Add("No results were found.", "")
            For Each oEntry As CorpusEntry In colPage
                Add("<A class=L4 href=""" & oEntry.URL & """>" & HtmlText(oEntry.Title) & "</A>", HtmlText(oEntry.Description), HtmlText(oEntry.ShownURL), "")
            Next
            If HasNext Then Add(Link("?q=" & Q & Amp & "page=" & (PageNumber + 1), "Next &raquo;"))
            Add("About Ask.com")
        End Sub

        ' After "Search Results": title, snippet, address with " - [Cache]", no blank lines; at
        ' most the pager line follows the last result. Ads come before: links of class sponsored
        ' holding the title and "snippet - address".
        Private Sub ClustyPage()
            Add(Link("http://clusty.com/", "Clusty"))
            For Each oAd As CorpusEntry In colAds
                Add(AdLink("class=sponsored ", oAd.URL, HtmlText(oAd.Title), HtmlText(oAd.Description) & " - " & HtmlText(oAd.ShownURL)))
            Next
            Add("Top " & iTotal & " results", "Search Results")
            If colPage.Count = 0 Then Add("No documents were found for " & Shown & ".")
            For Each oEntry As CorpusEntry In colPage
                Add(Link(oEntry.URL, HtmlText(oEntry.Title)), HtmlText(oEntry.Description), HtmlText(oEntry.ShownURL) & " - [Cache]")
            Next
            If HasNext Then Add(Link("/search?query=" & Q & Amp & "v%3Astate=root%7C%7Croot-" & NextOffset & "-" & oQuery.PageSize, "Next &raquo;"))
        End Sub

        ' After "Searched for": title, snippet, address, "Last crawled on:"; the arrow image
        ' links the next page. Ads follow the results: title (through sa.entireweb.com), snippet,
        ' address.
        Private Sub EntireWebPage()
            Add(Link("http://www.entireweb.com/", "EntireWeb"), "Searched for " & Shown, "")
            If colPage.Count = 0 Then Add("No results were found.", "")
            For Each oEntry As CorpusEntry In colPage
                Add(Link(oEntry.URL, HtmlText(oEntry.Title)), HtmlText(oEntry.Description), HtmlText(oEntry.ShownURL), _
                    "Last crawled on: 2010-03-" & Format(oEntry.Index Mod 28 + 1, "00"), "")
            Next
            For Each oAd As CorpusEntry In colAds
                Add(Link("http://sa.entireweb.com/saredir?u=" & Uri.EscapeDataString(oAd.URL), HtmlText(oAd.Title)), _
                    HtmlText(oAd.Description), HtmlText(oAd.ShownURL), "")
            Next
            Add("Results " & FirstNumber & " - " & LastNumber & " of " & iTotal & _
                IIf(HasNext, " <A href=""/query?q=" & Q & Amp & "offset=" & NextOffset & SizeArg("n") & """><IMG src=""/img/button_arrow_right.gif""></A>", ""))
            Add("Privacy | Terms of Use", "Copyright EntireWeb")
        End Sub

        ' Results follow the "See your ad here" link: a thumbnail link whose image names the
        ' title (?f=), then the title link; lines are title, snippet, address.
        Private Sub ExaleadPage()
            Add(Link("http://www.exalead.com/", "Exalead"), "Web", "Images", "Video", "Results for " & Shown, iTotal & " results")
            Add(Link("http://www.exalead.com/ad", "See your ad here"))
            If colPage.Count = 0 Then Add("No results were found.")
            For Each oEntry As CorpusEntry In colPage
                Add(Link(oEntry.URL, "<IMG src=""http://th.exalead.com/thumb?f=" & HtmlText(oEntry.Title) & Amp & "s=1"">") & _
                    Link(oEntry.URL, HtmlText(oEntry.Title)), HtmlText(oEntry.Description), HtmlText(oEntry.ShownURL))
            Next
            If HasNext Then Add(Link("results?q=" & Q & Amp & "elements_per_page=" & oQuery.PageSize & Amp & "start_index=" & NextOffset, "Next"))
            Add("Exalead search engine")
        End Sub

        ' One line per result: title link, " - ", snippet; the next link passes its start to go().
        Private Sub EzilonPage()
            Add(Link("http://www.ezilon.com/", "Ezilon"), "Search results for " & Shown)
            If colPage.Count = 0 Then Add("No results were found.")
            For Each oEntry As CorpusEntry In colPage
                Add(Link(oEntry.URL, HtmlText(oEntry.Title)) & " - " & HtmlText(oEntry.Description))
            Next
            If HasNext Then Add("<A onclick=""go('" & NextOffset & "')"" href=""#"">Next</A>")
            Add("Ezilon Web Directory")
        End Sub

        ' Blocks after a blank line: title, snippet, address with " - cached - archive"; one
        ' line after the last block's blank.
        Private Sub GigaBlastPage()
            Add(Link("http://www.gigablast.com/", "Gigablast"), "Web", "Directory", "News", "Advanced")
            Add("Results " & FirstNumber & " to " & LastNumber & " of about " & iTotal & " for " & Shown, "Top", "")
            If colPage.Count = 0 Then Add("No results were found.", "")
            For Each oEntry As CorpusEntry In colPage
                Add(Link(oEntry.URL, HtmlText(oEntry.Title)), HtmlText(oEntry.Description), _
                    HtmlText(oEntry.ShownURL) & " - " & Link("http://www.gigablast.com/get?q=" & Q & Amp & "d=" & (oEntry.Index + 1000), "cached") & _
                    " - " & Link("http://www.gigablast.com/archive?d=" & (oEntry.Index + 1000), "archive"), "")
            Next
            If HasNext Then
                Add(Link("/search?q=" & Q & Amp & "s=" & NextOffset & SizeArg("n"), "Next " & oQuery.PageSize & " Results"))
            Else
                Add("Gigablast search engine")
            End If
        End Sub

        ' Title links of class l with href last; snippet, then address with size, Cached and
        ' Similar pages. Ads come first: title links of id an1... through /aclk, snippet, address.
        Private Sub GooglePage()
            Add(Link("http://www.google.com/", "Google"))
            Add(Link("http://www.google.com/search?q=" & Q, "Web") & " " & Link("http://images.google.com/images?q=" & Q, "Images") & " " & _
                Link("http://maps.google.com/maps?q=" & Q, "Maps"))
            If colPage.Count = 0 Then
                Add("Your search did not match any documents.", "")
            Else
                Add("Results " & FirstNumber & " - " & LastNumber & " of about " & iTotal & " for " & Shown)
            End If
            For iAd As Integer = 0 To colAds.Count - 1
                Add("<A id=an" & (iAd + 1) & " href=""/aclk?sa=l" & Amp & "adurl=" & Uri.EscapeDataString(colAds(iAd).URL) & """>" & _
                    HtmlText(colAds(iAd).Title) & "</A>", HtmlText(colAds(iAd).Description), HtmlText(colAds(iAd).ShownURL), "")
            Next
            For Each oEntry As CorpusEntry In colPage
                Add("<A class=l href=""" & oEntry.URL & """>" & HtmlText(oEntry.Title) & "</A>", HtmlText(oEntry.Description), _
                    HtmlText(oEntry.ShownURL) & " - " & (Len(oEntry.Description) \ 10 + 3) & "k - " & _
                    Link("http://www.google.com/search?q=cache:" & UrlArg(oEntry.ShownURL), "Cached") & " - " & _
                    Link("/search?q=related:" & UrlArg(oEntry.ShownURL), "Similar pages"), "")
            Next
            If HasNext Then Add(Link("/search?q=" & Q & Amp & "start=" & NextOffset & SizeArg("num"), "Next"))
            Add(Link("http://www.google.com/advanced_search?q=" & Q, "Advanced Search"))
        End Sub

        ' After "matching results": blank, title, snippet, address, "Highlight - Found by"; at
        ' least four lines after the last marker. Ads come first, after "SPONSORED RESULTS" and a
        ' blank: title, snippet, address, blank.
        Private Sub ixQuickPage()
            Add(Link("http://www.ixquick.com/", "ixquick"), "Web search", Shown, iTotal & " matching results", "")
            If colAds.Count > 0 Then Add("SPONSORED RESULTS", "")
            For Each oAd As CorpusEntry In colAds
                Add(Link(oAd.URL, HtmlText(oAd.Title)), HtmlText(oAd.Description), HtmlText(oAd.ShownURL), "")
            Next
            If colPage.Count = 0 Then Add("No results were found.", "")
            For Each oEntry As CorpusEntry In colPage
                Add(Link(oEntry.URL, HtmlText(oEntry.Title)), HtmlText(oEntry.Description), HtmlText(oEntry.ShownURL), _
                    "Highlight - Found by " & Engine(oEntry), "")
            Next
            If HasNext Then Add(Link("http://us2.ixquick.com/do/metasearch.pl?query=" & Q & Amp & "startat=" & NextOffset & Amp & "cat=web", "Next &gt;"))
            Add("Preferences | Help", "About ixquick", "Privacy Policy")
        End Sub

        ' Title links of class title; snippet lines run to the address line with " SOURCE:  ".
        Private Sub IzitoPage()
            Add(Link("http://www.izito.com/", "Izito"), "Results for " & Shown, "")
            If colPage.Count = 0 Then Add("No results were found.", "")
            For Each oEntry As CorpusEntry In colPage
                Add("<A class=title href=""" & oEntry.URL & """>" & HtmlText(oEntry.Title) & "</A>", HtmlText(oEntry.Description), _
                    HtmlText(oEntry.ShownURL) & " SOURCE:&nbsp; " & Engine(oEntry), "")
            Next
            If HasNext Then Add(Link("/?query=" & Q & Amp & "page=" & (PageNumber + 1) & SizeArg("pp"), "Next"))
            Add("Izito meta search")
        End Sub

        ' Title links of class title (href first), not the first link; the snippet follows the
        ' title line.
        Private Sub KillerInfoPage()
            Add(Link("http://www.killerinfo.com/", "KillerInfo"), "Search", "Web", "Images", "News", "Results for " & Shown)
            If colPage.Count = 0 Then Add("No results were found.", "")
            For Each oEntry As CorpusEntry In colPage
                Add("<A class=title href=""" & oEntry.URL & """>" & HtmlText(oEntry.Title) & "</A>", HtmlText(oEntry.Description), HtmlText(oEntry.ShownURL), "")
            Next
            If HasNext Then Add(Link("/vivisimo/cgi-bin/query-meta?query=" & Q & Amp & "v:state=root|root-" & NextOffset & "-" & oQuery.PageSize, "Next &raquo;"))
            Add("KillerInfo meta search")
        End Sub

        ' Thirteen navigation links come before the results, whose links carry ID=SERP and follow
        ' one another (each with its Cached page link); the header is "Results ..." after a blank.
        ' Ads follow "Related searches": links of class sc_cbti holding title and snippet.
        Private Sub LiveSearchPage()
            Add(Link("http://www.live.com/", "Live Search"), Link("/results.aspx?q=" & Q, "Web"), Link("/images/results.aspx?q=" & Q, "Images"), _
                Link("/video/results.aspx?q=" & Q, "Video"), Link("/news/results.aspx?q=" & Q, "News"), Link("http://maps.live.com/?q=" & Q, "Maps"))
            Add(Link("http://www.msn.com/", "MSN") & " | " & Link("http://www.hotmail.com/", "Hotmail") & " | " & Link("http://shopping.live.com/", "Shopping") & " | " & _
                Link("http://money.msn.com/", "Money") & " | " & Link("http://login.live.com/", "Sign in") & " | " & Link("/settings.aspx", "Options") & " | " & _
                Link("http://help.live.com/", "Help"), "")
            If colPage.Count = 0 Then
                Add("We did not find any documents for " & Shown & ".")
            Else
                Add("Results " & FirstNumber & "-" & LastNumber & " of " & iTotal)
            End If
            Dim iSerp As Integer = 5000
            For Each oEntry As CorpusEntry In colPage
                Add("<A class=result h=""ID=SERP," & (iSerp + 1) & ".1"" href=""" & oEntry.URL & """>" & HtmlText(oEntry.Title) & "</A>", HtmlText(oEntry.Description), _
                    HtmlText(oEntry.ShownURL) & " &middot; <A h=""ID=SERP," & (iSerp + 2) & ".1"" href=""http://cc.live.com/cache.aspx?q=" & Q & Amp & "d=" & (oEntry.Index + 1000) & """>Cached page</A>")
                iSerp += 2
            Next
            Add("Related searches")
            For Each oAd As CorpusEntry In colAds
                Add(AdLink("class=sc_cbti ", oAd.URL, HtmlText(oAd.Title), HtmlText(oAd.Description)))
            Next
            If HasNext Then Add(Link("/results.aspx?q=" & Q & Amp & "first=" & (NextOffset + 1), "Next"))
            Add(Link("http://privacy.microsoft.com/", "Privacy") & " | " & Link("/legal.aspx", "Legal") & " | " & Link("http://help.live.com/", "Help"))
        End Sub

        ' Title links of class large; the snippet follows the title line. Ads follow: links through
        ' /c.php holding title and snippet.
        Private Sub LycosPage()
            Add(Link("http://www.lycos.com/", "Lycos"), "Web Results for " & Shown)
            If colPage.Count = 0 Then Add("No results were found.", "")
            For Each oEntry As CorpusEntry In colPage
                Add("<A class=large href=""" & oEntry.URL & """>" & HtmlText(oEntry.Title) & "</A>", HtmlText(oEntry.Description), HtmlText(oEntry.ShownURL), "")
            Next
            For Each oAd As CorpusEntry In colAds
                Add(AdLink("", "/c.php?u=" & Uri.EscapeDataString(oAd.URL), HtmlText(oAd.Title), HtmlText(oAd.Description)))
            Next
            If HasNext Then Add(Link("?query=" & Q & Amp & "page2=" & PageNumber, "Next &gt;"))
            Add("Lycos search")
        End Sub

        ' After " Search Results ": numbered title, snippet, address with " [engine]". Ads follow the
        ' last address line with no blank between: "Sponsored Links", then per ad "address title -
        ' snippet" and the address, then a blank.
        Private Sub MammaPage()
            Add(Link("http://www.mamma.com/", "Mamma"), "Web Search Results for " & Shown)
            If colPage.Count = 0 Then Add("No results were found.", "")
            Dim iRank As Integer = oQuery.Offset
            For Each oEntry As CorpusEntry In colPage
                iRank += 1
                Add(iRank & ". " & Link(oEntry.URL, HtmlText(oEntry.Title)), HtmlText(oEntry.Description), HtmlText(oEntry.ShownURL) & " [" & Engine(oEntry) & "]", "")
            Next
            If colAds.Count > 0 Then
                colLines(colLines.Count - 1) = "Sponsored Links"
                For Each oAd As CorpusEntry In colAds
                    Add(HtmlText(oAd.ShownURL) & " " & HtmlText(oAd.Title) & " - " & HtmlText(oAd.Description), HtmlText(oAd.ShownURL))
                Next
                Add("")
            End If
            If HasNext Then Add(Link("http://www.mamma.com/Mamma?query=" & Q & Amp & "start=" & NextOffset & SizeArg("rpp"), "Next"))
            Add("Mamma meta search")
        End Sub

        ' After "Search Results ": numbered title, snippet, address with " [Found on engine]";
        ' the "Result Page:" line ends the list. Ads follow, numbered on, with "Sponsored by:" before
        ' the address.
        Private Sub MetaCrawlerPage()
            Add(Link("http://www.metacrawler.com/", "MetaCrawler"), "Search Results for " & Shown)
            If colPage.Count = 0 Then Add("No results were found.", "")
            Dim iRank As Integer = oQuery.Offset
            For Each oEntry As CorpusEntry In colPage
                iRank += 1
                Add(iRank & ". " & Link(oEntry.URL, HtmlText(oEntry.Title)), HtmlText(oEntry.Description), _
                    HtmlText(oEntry.ShownURL) & " [Found on " & Engine(oEntry) & "]", "")
            Next
            For Each oAd As CorpusEntry In colAds
                iRank += 1
                Add(iRank & ". " & Link(oAd.URL, HtmlText(oAd.Title)), HtmlText(oAd.Description), "Sponsored by: " & HtmlText(oAd.ShownURL), "")
            Next
            Add("Result Page: " & PageNumber & IIf(HasNext, " " & Link("http://www.metacrawler.com/metacrawler/ws/results/web/" & Q & "/" & (NextOffset + 1) & "/", "Next &gt;"), ""))
        End Sub

        ' Title links through /click?u=; snippet and address (" - [ Found on ... ]") follow. Ads come
        ' first: links holding a paragraph of class url with title and snippet.
        Private Sub SearchPage()
            Add(Link("http://www.search.com/", "Search.com"), "Web Search Results")
            For Each oAd As CorpusEntry In colAds
                Add(AdLink("", oAd.URL, "<P class=url>" & HtmlText(oAd.Title), HtmlText(oAd.Description) & "</P>"))
            Next
            If colPage.Count = 0 Then Add("No results were found for " & Shown & ".", "")
            For Each oEntry As CorpusEntry In colPage
                Add(Link("/click?u=" & Uri.EscapeDataString(oEntry.URL), HtmlText(oEntry.Title)), HtmlText(oEntry.Description), _
                    HtmlText(oEntry.ShownURL) & " - [ Found on " & Engine(oEntry) & " ]", "")
            Next
            If HasNext Then Add(Link("/search?q=" & Q & Amp & "nav=" & NextOffset, "next &raquo;"))
            Add("About Search.com | Help", "Privacy Policy")
        End Sub

        ' After "Web Search Results: ": a number line ("1."), title, snippet, "URL:" line. Ads come
        ' before, after "Priority Submissions: ", seven lines each: number, title, blank, snippet,
        ' "URL:" line, two blanks.
        Private Sub WalHelloPage()
            Add(Link("http://www.walhello.info/", "Walhello"))
            If colAds.Count > 0 Then Add("Priority Submissions: " & Shown)
            For iAd As Integer = 0 To colAds.Count - 1
                Add((iAd + 1) & ".", Link(colAds(iAd).URL, HtmlText(colAds(iAd).Title)), "", HtmlText(colAds(iAd).Description), _
                    "URL: " & HtmlText(colAds(iAd).ShownURL), "", "")
            Next
            Add("Web Search Results: " & Shown)
            If colPage.Count = 0 Then Add("No results were found.", "")
            Dim iRank As Integer = oQuery.Offset
            For Each oEntry As CorpusEntry In colPage
                iRank += 1
                Add(iRank & ".", Link(oEntry.URL, HtmlText(oEntry.Title)), HtmlText(oEntry.Description), "URL: " & HtmlText(oEntry.ShownURL), "")
            Next
            If HasNext Then Add(Link("search?key=" & Q & Amp & "page=" & (PageNumber + 1), "next"))
            Add("Walhello search engine", "Add your site", "About Walhello")
        End Sub

        ' After "Web Results": title links of class yschttl; the snippet follows the title line.
        Private Sub YahooPage()
            Add(Link("http://www.yahoo.com/", "Yahoo!") & " Search", "Web Results")
            If colPage.Count = 0 Then
                Add("We did not find results for: " & Shown, "")
            Else
                Add(FirstNumber & " - " & LastNumber & " of about " & iTotal & " for " & Shown)
            End If
            For Each oEntry As CorpusEntry In colPage
                Add("<A class=yschttl href=""" & oEntry.URL & """>" & HtmlText(oEntry.Title) & "</A>", HtmlText(oEntry.Description), _
                    HtmlText(oEntry.ShownURL) & " - " & Link("http://cache.yahoo.com/search/cache?p=" & Q & Amp & "d=" & (oEntry.Index + 1000), "Cached"), "")
            Next
            If HasNext Then Add(Link("http://search.yahoo.com/search?p=" & Q & Amp & "b=" & (NextOffset + 1) & SizeArg("n"), "Next &gt;"))
            Add("Copyright Yahoo! Inc.")
        End Sub

    End Class

End Module
