Imports System
Imports System.IO
Imports System.IO.Path
Imports System.Text.ASCIIEncoding
Imports System.Collections.ObjectModel
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Reflection
Imports System.Resources
Imports System.Windows.Forms.ToolTip
Imports System.Windows.Forms.WebBrowserDocumentCompletedEventArgs
Imports System.Windows.Forms.WebBrowserReadyState
Imports System.Xml.XmlNodeType
Imports ParseLib
Imports UrlLib

''' <summary>
''' Turns finished browser loads into search results and HTML results pages. A loaded search page
''' goes through the parser named by its provider into the shared results tables. The module then
''' decides whether to load another page or finish that provider. Once every expected provider is
''' done, it finishes the search, starts the hybrid web phase, or writes and opens static results
''' pages.
''' </summary>
Module MetaDocHandlers

    ''' <summary>
    ''' Shared buffer that the per-engine parser fills for the page just loaded. It is cleared at
    ''' the start of each parse, so it only ever holds one page's results. Browser events are raised
    ''' on the UI thread, so two pages are never parsed into it at once.
    ''' </summary>
    Private ParseResults As New Collection

    ''' <summary>
    ''' Stylesheet and body template. Each "###" placeholder has one letter for the style group,
    ''' followed by N, S, W or C for font name, size, weight or colour. PrepHeader fills these in,
    ''' and the body tag's background goes in ###BACK###. Link and visited anchors reuse their
    ''' span's values, so a visited link looks the same as an unvisited one.
    ''' </summary>
    Private PageHeader As String = "<html>" & vbNewLine &
                                   "<head>" & vbNewLine &
                                   "<title>Search Results </title>" & vbNewLine &
                                   "<style type=" & Qt("text/css") & ">" & vbNewLine &
                                   "span.Meta {font-family: ###MN; font-size: ###MS; font-weight: ###MW; color: ###MC}" & vbNewLine &
                                   "span.Find {font-family: ###FN; font-size: ###FS; font-weight: ###FW; color: ###FC}" & vbNewLine &
                                   "span.Head {font-family: ###HN; font-size: ###HS; font-weight: ###HW; color: ###HC}" & vbNewLine &
                                   "span.Title {font-family: ###TN; font-size: ###TS; font-weight: ###TW; color: ###TC}" & vbNewLine &
                                   "a.TitleL:link {font-family: ###TN; font-size: ###TS; font-weight: ###TW; color: ###TC}" & vbNewLine &
                                   "a.TitleL:visited {font-family: ###TN; font-size: ###TS; font-weight: ###TW; color: ###TC}" & vbNewLine &
                                   "span.Desc {font-family: ###DN; font-size: ###DS; font-weight: ###DW; color: ###DC}" & vbNewLine &
                                   "span.Link {font-family: ###LN; font-size: ###LS; font-weight: ###LW; color: ###LC}" & vbNewLine &
                                   "span.Source {font-family: ###SN; font-size: ###SS; font-weight: ###SW; color: ###SC}" & vbNewLine &
                                   "span.Count {font-family: ###CN; font-size: ###CS; font-weight: ###CW; color: ###CC}" & vbNewLine &
                                   "span.View {font-family: ###VN; font-size: ###VS; font-weight: ###VW; color: ###VC}" & vbNewLine &
                                   "a.ViewL:link {font-family: ###VN; font-size: ###VS; font-weight: ###VW; color: ###VC}" & vbNewLine &
                                   "a.ViewL:visited {font-family: ###VN; font-size: ###VS; font-weight: ###VW; color: ###VC}" & vbNewLine &
                                   "span.Other {font-family: ###ON; font-size: ###OS; font-weight: ###OW; color: ###OC}" & vbNewLine &
                                   "span.Pages {font-family: ###PN; font-size: ###PS; font-weight: ###PW; color: ###PC}" & vbNewLine &
                                   "a.PagesL:link {font-family: ###PN; font-size: ###PS; font-weight: ###PW; color: ###PC}" & vbNewLine &
                                   "a.PagesL:visited {font-family: ###PN; font-size: ###PS; font-weight: ###PW; color: ###PC}" & vbNewLine &
                                   "span.Test {font-family: ###EN; font-size: ###ES; font-weight: ###EW; color: ###EC}" & vbNewLine &
                                   "a.TestL:link {font-family: ###KN; font-size: ###KS; font-weight: ###KW; color: ###KC}" & vbNewLine &
                                   "a.TestL:visited {font-family: ###KN; font-size: ###KS; font-weight: ###KW; color: ###KC}" & vbNewLine &
                                   "</style>" & vbNewLine &
                                   "</head>" & vbNewLine &
                                   "<body ###BACK### >" & vbNewLine
    ''' <summary>
    ''' Page banner; CreateBrowserPageHeader puts the provider name (or "All Providers") in place of
    ''' ###PROVIDER###.
    ''' </summary>
    Private PageTitle As String = "<span class=" &
                                     Qt("Meta") & ">meta</span>" &
                                   "<span class=" &
                                     Qt("Find") & ">FIND</span>" &
                                   "<span class=" &
                                     Qt("Head") & ">" &
                                     " - Search Results from ###PROVIDER###" &
                                     "<br>" &
                                     "</span>"
    ''' <summary>
    ''' Result count span; CreateBrowserPageLinks puts the row count into ###COUNT###.
    ''' </summary>
    Private PageCount As String = "<span class=" &
                                     Qt("Count") & ">" &
                                     " ###COUNT### results returned " &
                                     "&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp " &
                                     "</span>"
    ''' <summary>
    ''' Plain-text half of the Results/Ads toggle, used for the view the page itself shows.
    ''' </summary>
    Private PageView As String = "<span class=" &
                                    Qt("View") & "> ###VIEW### " &
                                    "&nbsp;&nbsp;&nbsp;" &
                                    "</span>"
    ''' <summary>
    ''' Linked half of the Results/Ads toggle. ###VIEWURL### becomes a file URL to the sibling page.
    ''' </summary>
    Private PageViewLink As String = "<a class=ViewL href=" &
                                     Qt("###VIEWURL###") &
                                     ">###VIEW###</a>"
    ''' <summary>
    ''' Link back to the provider's live results. It is only added on single-provider pages, because
    ''' only those have a Provider with a RefreshURL.
    ''' </summary>
    Private PageViewWeb As String = "<a class=ViewL href=" &
                                     Qt("###RefreshURL###") &
                                     "> Web</a>"
    Private PageLinks As String = "<span class=" &
                                     Qt("Other") & ">" &
                                     "Other Result Pages: " &
                                     "&nbsp;&nbsp&nbsp;&nbsp " &
                                     "</span>"
    ''' <summary>
    ''' Entry in the "Other Result Pages" line for the page being written, so it is shown as text
    ''' and not as a link.
    ''' </summary>
    Private ResPage As String = "<span class=" &
                                 Qt("Pages") & ">" &
                                 "###PAGE###" &
                                 "&nbsp;&nbsp" &
                                 "</span>"
    ''' <summary>
    ''' Entry in the "Other Result Pages" line for every other page; ###PAGE-URL### becomes a file
    ''' URL of the same kind (ad or result page).
    ''' </summary>
    Private ResPageLink As String = "<a class=PagesL href=" &
                                     Qt("###PAGE-URL###") & ">" &
                                     "###PAGE###" &
                                     "</a>" &
                                     "&nbsp;&nbsp</span>"
    ''' <summary>
    ''' Result heading; the title links to the result's URL, which CreateBrowserResultEntry fills in
    ''' with a scheme added when needed.
    ''' </summary>
    Private ResTitle As String = "<span class=" & Qt("Title") & ">" &
                                 "<a class=TitleL href=" & Qt("###TITLE-URL###") & ">" &
                                 " ###TITLE###" &
                                 "</a>" &
                                 "<br>" &
                                 "</span>"
    Private ResDesc As String = "<span class=" &
                                 Qt("Desc") & ">" &
                                   "###DESCRIPTION###" &
                                 "</span>"
    ''' <summary>
    ''' Line of checker links under each result. CheckURLLine fills each placeholder from the site
    ''' checker whose name matches. A placeholder with no matching checker is left as it is.
    ''' </summary>
    Private TestLinks As String = "<span class=" &
                                  Qt("Test") & ">" &
                                  " Test link with:" &
                                  "</span>" &
                                  "&nbsp&nbsp;&nbsp " &
                                  "<a class=TestL href=" &
                                  Qt("###MC###") & ">" &
                                    " McAfee" &
                                  "</a>" &
                                  "&nbsp&nbsp;&nbsp " &
                                  "<a class=TestL href=" &
                                  Qt("###NSW###") & ">" &
                                      " Norton" &
                                  "</a>" &
                                  "&nbsp&nbsp;&nbsp " &
                                  "<a class=TestL href=" &
                                  Qt("###WOT###") & "> Web Of Trust</a>" &
                                      "<br>"
    Private ResURL As String = "<span class=" & Qt("Link") & ">" &
                               "###URL###" &
                               "<br>" &
                               "</span>"
    Private ResSource As String = "<span class=" & Qt("Source") & ">" &
                                    "###SOURCE###" &
                                    "<br>" &
                                  "</span>"
    Private ResGap As String = "<br>"
    ''' <summary>
    ''' Closing tags, written one per line after everything else on a results page.
    ''' </summary>
    Private PageFooter() As String = {"</body>", "</html>"}

    ''' <summary>
    ''' Handles DocumentCompleted for every search browser, whose Tag holds the provider name.
    ''' Providers marked Killed are already finished, so late events for them are ignored. A
    ''' provider with a Parser is a result-scraping search and goes to MetaDocumentCompleted. Any
    ''' other provider is a plain web page and only needs wrapping up.
    ''' </summary>
    Public Sub BrowserDocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)

        Dim Browser As WebBrowser = sender
        Dim Provider As Provider

        Try

            Provider = FindProvider(Browser.Tag)

            ' A tag that matches no provider is only logged; nothing else happens for that
            ' browser.
            If Provider Is Nothing Then
                Debug.WriteLine("BrowserDocumentCompleted failed to find provider:" & Browser.Tag)
            ElseIf Not Provider.Killed Then
                If Not Provider.Parser = Nothing Then
                    MetaDocumentCompleted(Browser, Provider)
                Else
                    WebDocumentCompleted(Browser, Provider)
                End If

            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Handles completion of a text-fetch browser, whose Tag is a link URL. It takes a short text
    ''' sample from the loaded page and attaches it to that link's description. It then updates the
    ''' fetch counter and removes the browser's entry from TextFetchGroup. When the last entry is
    ''' gone, WrapUpTextFind runs.
    ''' </summary>
    Public Sub TFBrowserDocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs)

        Dim Browser As WebBrowser = sender
        Dim DataRow As DataRowView
        Dim LastGroupIdx As Integer
        Dim BodyLines As String() = Nothing
        Dim ProviderEntry As ProviderGroupEntry
        Dim PageText As String = ""
        Dim TextIdx As Integer = 0

        Try

            ' DocumentCompleted can also fire for frames; the text is only read once the whole
            ' document is complete.
            If Browser.ReadyState = WebBrowserReadyState.Complete Then

                If Not Browser.Document.Body Is Nothing Then _
                BodyLines = Split(Browser.Document.Body.OuterText, vbNewLine)
                ' Stopping the browser here prevents further loading and further completion events
                ' for this page.
                Browser.Stop()

                If Not BodyLines Is Nothing Then
                    ' Only lines longer than 24 characters are kept, which skips short menu and
                    ' label text. The sample stops as soon as it passes 1000 characters. For
                    ' example, lines of 10, 30 and 980 characters give the 30-character and
                    ' 980-character lines, each followed by a space: 1012 characters, at which
                    ' point the loop exits.
                    While TextIdx <= UBound(BodyLines)
                        If Len(BodyLines(TextIdx)) > 24 Then
                            PageText &= BodyLines(TextIdx) & " "
                            If Len(PageText) > 1000 Then Exit While
                        End If
                        TextIdx += 1
                    End While
                End If

                Debug.WriteLine("TFBrowserDocumentCompleted for " & Browser.Tag)
                Debug.WriteLine(PageText)

                ' Completed is counted for every complete event, before the loop below looks for a
                ' matching group entry.
                TextFetchGroup.Completed += 1
                frmSelvaDor.lblSearching.Text = "Fetching...   " &
                                                TextFetchGroup.Completed & "/" & TextFetchGroup.Initial &
                                                " done"
                frmSelvaDor.lblSearching.Refresh()

                For LastGroupIdx = 1 To TextFetchGroup.Providers.Count
                    ProviderEntry = CType(TextFetchGroup.Providers(LastGroupIdx), ProviderGroupEntry)
                    If ProviderEntry.ProviderName = Browser.Tag Then
                        ' A page that gave no usable text leaves the description untouched, but
                        ' the entry is still removed from the group.
                        If Len(PageText) > 0 Then
                            DataRow = FindLink(Browser.Tag)
                            If Not (DataRow Is Nothing) Then
                                ' An empty description just takes the fetched text. Otherwise
                                ' anything after an earlier " {FT:} " marker is cut off before the
                                ' new text is appended. So "desc {FT:} old" becomes "desc {FT:}
                                ' new": fetching again replaces the old text and does not stack
                                ' it.
                                If TypeOf (DataRow("Desc")) Is DBNull OrElse Len(DataRow("Desc")) = 0 Then
                                    DataRow("Desc") = PageText
                                Else
                                    Dim Description As String = DataRow("Desc")
                                    Dim Sep As Integer = InStr(Description, " {FT:} ")
                                    If Not Sep = 0 Then Description = Left(Description, Sep - 1)
                                    DataRow("Desc") = Description & " {FT:} " & PageText
                                End If
                            End If
                        End If
                        Browser = Nothing
                        ' The group is a 1-based Collection. Removing the entry and leaving the
                        ' loop at once avoids indexing past the shortened collection.
                        TextFetchGroup.Providers.Remove(LastGroupIdx)
                        Exit For
                    End If
                Next

                ' The fetch only ends when every fetch browser has reported in and been removed.
                If TextFetchGroup.Providers.Count = 0 Then WrapUpTextFind()
            End If

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Cancels every new-window request from the search browsers, so scripted pages cannot open
    ''' pop-ups.
    ''' </summary>
    Public Sub BrowserNewWindow(sender As Object, e As System.ComponentModel.CancelEventArgs)

        Try

            e.Cancel = True

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Plain web providers are not parsed. Once the document is fully complete, the provider is
    ''' simply counted as finished.
    ''' </summary>
    Private Sub WebDocumentCompleted(Browser As WebBrowser, Provider As Provider)

        Try

            If Browser.ReadyState = WebBrowserReadyState.Complete Then
                WrapUpDoc(Provider)
            End If

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Returns the browser's HTML, or Nothing if reading DocumentText throws.
    ''' </summary>
    Public Function SafeDocText(Browser As WebBrowser) As String

        Try

            Return Browser.DocumentText

        Catch ex As Exception

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Parses one loaded result page for a scraping provider and adds its links to the current
    ''' search. It then either wraps up the provider or schedules the next result page. Scheduling
    ''' sets NavPaused and starts the provider's timer; NextPageTimerTick later clears NavPaused and
    ''' navigates. This gives a paced loop of page loads that ends in WrapUpDoc.
    ''' </summary>
    Private Sub MetaDocumentCompleted(Browser As WebBrowser, Provider As Provider)

        Dim Links() As String
        Dim ParsedLink As ParsedLink
        Dim NextPageURL As String = Nothing
        Dim Count As Integer

        Try

            ' While a next-page delay is pending, completion events are ignored. NextPageTimerTick
            ' clears this flag just before it navigates.
            If Not Provider.NavPaused Then
                If Browser.ReadyState = WebBrowserReadyState.Complete Then

                    Debug.WriteLine("MetaDocumentCompleted for:" & Browser.Tag)

                    ' The page body's visible text, split into lines, is one of the inputs every
                    ' parser receives.
                    Links = Split(Browser.Document.Body.OuterText, vbCrLf)
                    ' NextPageURL starts out as the current page's URL and is handed to the
                    ' parser. The test after parsing treats a value of Nothing as "no further
                    ' page".
                    NextPageURL = Browser.Url.OriginalString
                    ParseResults.Clear()

                    With Provider

                        ' The provider name picks the parser. A name with no case here leaves
                        ' ParseResults empty, so nothing is added and the provider is wrapped up
                        ' below.
                        Select Case .Name

                            Case "Alexa"

                                pLib.AlexaParser(ParseResults,
                                                 NextPageURL,
                                                 Browser.Url.OriginalString,
                                                 BiggestPageSize(.Sizes, .PageSize),
                                                 Links,
                                                 Browser.Document.Links)

                            Case "AltaVista"

                                pLib.AltaVistaParser(ParseResults,
                                                     NextPageURL,
                                                     Browser.Url.OriginalString,
                                                     BiggestPageSize(.Sizes, .PageSize),
                                                     Links,
                                                     Browser.Document.Links)

                            Case "AOL"

                                pLib.AOLParser(ParseResults,
                                               NextPageURL,
                                               Browser.Url.OriginalString,
                                               BiggestPageSize(.Sizes, .PageSize),
                                               Links,
                                               Browser.Document.Links)

                            Case "Ask"

                                pLib.AskParser(ParseResults,
                                               NextPageURL,
                                               Browser.Url.OriginalString,
                                               BiggestPageSize(.Sizes, .PageSize),
                                               Links,
                                               Browser.Document.Links)

                            Case "Clusty"

                                pLib.ClustyParser(ParseResults,
                                                  NextPageURL,
                                                  Browser.Url.OriginalString,
                                                  BiggestPageSize(.Sizes, .PageSize),
                                                  Links,
                                                  Browser.Document.Links)

                            Case "EntireWeb"

                                pLib.EntireWebParser(ParseResults,
                                                     NextPageURL,
                                                     Browser.Url.OriginalString,
                                                     BiggestPageSize(.Sizes, .PageSize),
                                                     Links,
                                                     Browser.Document.Links)

                            Case "Exalead"

                                pLib.ExaleadParser(ParseResults,
                                                   NextPageURL,
                                                   Browser.Url.OriginalString,
                                                   BiggestPageSize(.Sizes, .PageSize),
                                                   Links,
                                                   Browser.Document.Links)

                            Case "Ezilon"

                                pLib.EzilonParser(ParseResults,
                                                  NextPageURL,
                                                  Browser.Url.OriginalString,
                                                  BiggestPageSize(.Sizes, .PageSize),
                                                  Links,
                                                  Browser.Document.Links)

                            Case "GigaBlast"

                                pLib.GigaBlastParser(ParseResults,
                                                     NextPageURL,
                                                     Browser.Url.OriginalString,
                                                     BiggestPageSize(.Sizes, .PageSize),
                                                     Links,
                                                     Browser.Document.Links)

                            ' This parser is the only one that also receives the body's full text
                            ' as a single string.
                            Case "Google"

                                pLib.GoogleParser(ParseResults,
                                                  NextPageURL,
                                                  Browser.Url.OriginalString,
                                                  BiggestPageSize(.Sizes, .PageSize),
                                                  Links,
                                                  Browser.Document.Links,
                                                  Browser.Document.Body.OuterText)

                            Case "ixQuick"

                                pLib.ixQuickParser(ParseResults,
                                                   NextPageURL,
                                                   Browser.Url.OriginalString,
                                                   BiggestPageSize(.Sizes, .PageSize),
                                                   Links,
                                                   Browser.Document.Links)

                            Case "Izito"

                                pLib.IzitoParser(ParseResults,
                                                 NextPageURL,
                                                 Browser.Url.OriginalString,
                                                 BiggestPageSize(.Sizes, .PageSize),
                                                 Links,
                                                 Browser.Document.Links)

                            Case "KillerInfo"

                                pLib.KillerInfoParser(ParseResults,
                                                   NextPageURL,
                                                   Browser.Url.OriginalString,
                                                   BiggestPageSize(.Sizes, .PageSize),
                                                   Links,
                                                   Browser.Document.Links)

                            Case "LiveSearch"

                                pLib.LiveSearchParser(ParseResults,
                                                      NextPageURL,
                                                      Browser.Url.OriginalString,
                                                      BiggestPageSize(.Sizes, .PageSize),
                                                      Links,
                                                      Browser.Document.Links)

                            Case "Lycos"

                                pLib.LycosParser(ParseResults,
                                                 NextPageURL,
                                                 Browser.Url.OriginalString,
                                                 BiggestPageSize(.Sizes, .PageSize),
                                                 Links,
                                                 Browser.Document.Links)

                            Case "Mamma"

                                pLib.MammaParser(ParseResults,
                                                 NextPageURL,
                                                 Browser.Url.OriginalString,
                                                 BiggestPageSize(.Sizes, .PageSize),
                                                 Links,
                                                 Browser.Document.Links)

                            Case "MetaCrawler"

                                pLib.MetaCrawlerParser(ParseResults,
                                                       NextPageURL,
                                                       Browser.Url.OriginalString,
                                                       BiggestPageSize(.Sizes, .PageSize),
                                                       Links,
                                                       Browser.Document.Links)

                            Case "Search"

                                pLib.SearchParser(ParseResults,
                                                  NextPageURL,
                                                  Browser.Url.OriginalString,
                                                  BiggestPageSize(.Sizes, .PageSize),
                                                  Links,
                                                  Browser.Document.Links)

                            Case "Netscape"

                                pLib.NetscapeParser(ParseResults,
                                                    NextPageURL,
                                                    Browser.Url.OriginalString,
                                                    BiggestPageSize(.Sizes, .PageSize),
                                                    Links,
                                                    Browser.Document.Links)

                            Case "WalHello"

                                pLib.WalhelloParser(ParseResults,
                                                    NextPageURL,
                                                    Browser.Url.OriginalString,
                                                    BiggestPageSize(.Sizes, .PageSize),
                                                    Links,
                                                    Browser.Document.Links)

                            Case "Yahoo"

                                pLib.YahooParser(ParseResults,
                                                 NextPageURL,
                                                 Browser.Url.OriginalString,
                                                 BiggestPageSize(.Sizes, .PageSize),
                                                 Links,
                                                 Browser.Document.Links)

                        End Select

                        Dim FoundAdded As Short = 0

                        Count = 0

                        ' Ads are added first and in full. They do not count toward CurrentCount,
                        ' so they never use up the provider's result limit.
                        For Each ParsedLink In ParseResults

                            Count += 1

                            If ParsedLink.Ad Then
                                ' Rank is RankBase minus the number of results added so far, so
                                ' earlier results rank higher. With RankBase 1000, the first
                                ' result added gets 1000 and the next gets 999.
                                AddAdLink(CurrentSearchEntry.MetaResults, Provider,
                                          ParsedLink.Title,
                                          ParsedLink.Desc,
                                          ParsedLink.DislpayURL,
                                          RankBase - .CurrentCount)
                            Else

                            End If

                        Next

                        ' Second pass over the same results, this time for organic results only.
                        For Each ParsedLink In ParseResults

                            If Not ParsedLink.Ad Then
                                ' CurrentCount and FoundAdded only go up when AddLink returns
                                ' True, meaning this call actually added the link.
                                If AddLink(CurrentSearchEntry.MetaResults, Provider,
                                           ParsedLink.Title,
                                           ParsedLink.Desc,
                                           ParsedLink.DislpayURL,
                                           RankBase - .CurrentCount) Then

                                    .CurrentCount += 1
                                    FoundAdded += 1

                                    If CommandMode Then
                                    ElseIf FormMode = FormModes.FM_MAIN Then
                                        ' The progress bar shows the share of the per-provider
                                        ' limit reached, capped at 100. For example, 15 results
                                        ' against a limit of 50 shows 30.
                                        frmSelvaDor.UpdateProgress(.Name,
                                                                   Min(100, 100 * (.CurrentCount / ResultLimitProvider)))
                                    End If
                                    ' Reaching the limit marks the provider Killed and stops
                                    ' adding results from this page. The test below then wraps the
                                    ' provider up.
                                    If .CurrentCount >= ResultLimitProvider Then
                                        .Killed = True
                                        Exit For
                                    End If
                                End If
                            End If

                        Next

                        If bScriptRunning And bScriptVerbose Then
                            Monitor("Total results for " & .Name & " = " & .CurrentCount, False)
                        End If

                        ' The provider is finished if there is no next page, if this page added
                        ' nothing new (so paging further would only repeat), or if the limit is
                        ' reached. Because "Or" evaluates every part, all three reasons are
                        ' checked and each can be logged.
                        If (NextPageURL = Nothing) Or (FoundAdded = 0) Or (.CurrentCount >= ResultLimitProvider) Then
                            If bScriptRunning And bScriptVerbose Then
                                If NextPageURL = Nothing Then
                                    Monitor("Calling WrapupDoc for Provider " & Provider.Name & " - No Next URL", False)
                                End If
                                If FoundAdded = 0 Then
                                    Monitor("Calling WrapupDoc for Provider " & Provider.Name & " - No results added", False)
                                End If
                                If .CurrentCount >= ResultLimitProvider Then
                                    Monitor("Calling WrapupDoc for Provider " & Provider.Name & " - Count over limit", False)
                                End If
                            End If
                            WrapUpDoc(Provider)
                        Else
                            ' The provider keeps the next URL and a reset tick count. NavPaused is
                            ' set before the timer starts, so no completion event can be parsed
                            ' while the delay is pending.
                            Provider.TickCount = 0
                            Provider.NextPageURL = NextPageURL
                            Provider.NextPageTimer.Interval = 1000 + Rnd(3000)
                            If bScriptRunning And bScriptVerbose Then
                                Monitor("Setting next page delay for Provider " & Provider.Name, False)
                            End If
                            Debug.WriteLine("............Setting next page delay for Provider " & Provider.Name &
                                        " at " & DateTime.Now.ToLongTimeString)
                            Provider.NavPaused = True
                            Provider.NextPageTimer.Start()
                        End If

                    End With

                End If
            End If

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Fires once when a provider's next-page delay ends. The timer's Tag is the provider name. It
    ''' is used both to find the provider and as the key of that provider's entry in ActiveGroup,
    ''' whose browser loads the stored next URL.
    ''' </summary>
    Public Sub NextPageTimerTick(sender As Object, e As EventArgs)

        Dim Timer As Timer = sender
        Dim ProviderEntry As ProviderGroupEntry
        Dim Provider As Provider

        Try

            ' Stopping the timer first makes each scheduled delay fire only once.
            Timer.Stop()

            ' If the search has already been wrapped up and its group emptied, the pending page is
            ' dropped.
            If Not ActiveGroup Is Nothing AndAlso ActiveGroup.Providers.Count > 0 Then

                ProviderEntry = CType(ActiveGroup.Providers(Timer.Tag), ProviderGroupEntry)
                Provider = FindProvider(Timer.Tag)
                Debug.WriteLine("............Navigating to next page for Provider " & Provider.Name &
                                " at " & DateTime.Now.ToLongTimeString)
                If bScriptRunning And bScriptVerbose Then
                    Monitor("Navigating to next page for Provider " & Provider.Name, False)
                End If
                ' NavPaused is cleared before navigating so that the completion event from the new
                ' page is parsed.
                Provider.NavPaused = False
                ProviderEntry.Browser.Navigate(Provider.NextPageURL)

            End If

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Marks a provider finished and advances the group's completion count. When the last expected
    ''' provider completes, it moves the search on: to the hybrid web phase, to the end of the
    ''' search, or to writing the static pages. It also releases the provider's WebClient and
    ''' reports progress while a script runs.
    ''' </summary>
    Public Sub WrapUpDoc(Provider As Provider)

        Dim ProvidersExpected As Short
        Dim ProviderEntry As ProviderGroupEntry
        Dim ProviderText As String
        Dim Provider1 As Provider

        Try

            If bScriptRunning And bScriptVerbose Then
                Monitor("Wrapping up doc for " & Provider.Name & ", count = " & Provider.CurrentCount, False)
            End If

            ' Killed makes BrowserDocumentCompleted ignore any later events for this provider.
            Provider.Killed = True
            ActiveGroup.Completed += 1

            If FormMode = FormModes.FM_MAIN Then

                If Not (bScriptRunning And bScriptNoShow) Then
                    frmSelvaDor.UpdateProgress(Provider.Name, 100)
                End If
                ' The main window runs at most BrowserLimit providers, so it waits for that many.
                ' For example, with a limit of 4 and a group of 6, it expects 4, and the third
                ' completion shows 75 percent.
                ProvidersExpected = Min(BrowserLimit, CurrentGroup.Providers.Count)

                If Not SearchModeMain = SearchModes.SM_HYBRID And Not (bScriptRunning And bScriptNoShow) Then
                    If frmSelvaDor.ActiveTab = Provider.Name Then
                        frmSelvaDor.ShowResults("WrapUpDoc")
                    End If
                    frmSelvaDor.UpdateProgress("All Providers",
                       100 * (ActiveGroup.Completed / ProvidersExpected))
                End If

                If SearchModeMain = SearchModes.SM_HYBRID And bHybridMetaPhase Then
                    frmSelvaDor.lblSearching.Text = "Meta Phase...   " &
                                            ActiveGroup.Completed & "/" & ProvidersExpected &
                                            " done"
                ElseIf Not (bScriptRunning And bScriptNoShow) Then
                    frmSelvaDor.lblSearching.Text = "Finding...   " &
                                            ActiveGroup.Completed & "/" & ProvidersExpected &
                                            " done"
                End If

                If Not (bScriptRunning And bScriptNoShow) Then _
                frmSelvaDor.lblSearching.Refresh()

                ' Equality, not greater-or-equal, means the end-of-search step runs exactly once:
                ' on the completion that reaches the expected count.
                If ActiveGroup.Completed = ProvidersExpected Then
                    If bScriptRunning And bScriptVerbose Then
                        Monitor("All Providers Complete", False)
                    End If
                    If SearchModeMain = SearchModes.SM_HYBRID Then
                        frmSelvaDor.tmrTimeOut.Stop()
                        ' At the end of the meta phase, the ranked links are turned into a
                        ' web-site group. At the end of the web phase, the search is finished.
                        If bHybridMetaPhase Then
                            MetaToWebPhase()
                            Debug.WriteLine("*********** HybridMetaPhase Ended ************")
                        Else
                            WrapUpSearch()
                            frmSelvaDor.ShowResults("WrapUpDoc - End Hybrid Web Phase")
                        End If
                    Else
                        If frmSelvaDor.ActiveTab = "All Providers" And
                           Not (bScriptRunning And bScriptNoShow) Then _
                        frmSelvaDor.ShowResults("WrapUpDoc - AllProviders")
                        WrapUpSearch()
                    End If
                End If
            Else
                If Not bScriptRunning Then
                    If SearchModeMini = SearchModes.SM_HYBRID Then
                        ' The hybrid label counts against the same BrowserLimit-capped total as
                        ' the main window.
                        ProvidersExpected = Min(BrowserLimit, CurrentGroup.Providers.Count)
                        If bHybridMetaPhase Then
                            frmSearchHybrid.lblSearching.Text = "Meta Phase...   " &
                                                    ActiveGroup.Completed & "/" & ProvidersExpected &
                                                    " done"
                        Else
                            frmSearchHybrid.lblSearching.Text = "Finding...   " &
                                                    ActiveGroup.Completed & "/" & ProvidersExpected &
                                                    " done"
                        End If
                    Else
                        ' The plain mini search counts against all the providers in the active
                        ' group, with no browser limit applied.
                        frmMiniFind.lblSearching.Text = "Finding...   " &
                                                ActiveGroup.Completed & "/" & ActiveGroup.Providers.Count &
                                                " done"
                        frmMiniFind.lblSearching.Refresh()
                    End If
                End If
                ' A script moves its providers from PendingGroup into ActiveGroup one per tick, so its
                ' search is done only when none is left pending
                If ActiveGroup.Completed = ActiveGroup.Providers.Count And PendingGroup.Providers.Count = 0 Then
                    If SearchModeMini = SearchModes.SM_HYBRID Then
                        frmSearchHybrid.tmrTimeOut.Stop()
                        If bHybridMetaPhase Then
                            Debug.WriteLine("*********** Hybrid Meta Phase Ended ************")
                            MetaToWebPhase()
                        Else
                            Debug.WriteLine("*********** Ending Search ************")
                            WrapUpSearch()
                        End If
                    Else
                        frmMiniFind.tmrTimeOut.Stop()
                        Debug.WriteLine("*********** Search Ended ************")
                        frmCustom.lblStatus.Text = ""
                        frmMiniFind.pnlProgress.Visible = False
                        frmSearchOMatic.pnlProgress.Visible = False
                        ' Static results pages are written here for a non-script mini search that
                        ' is neither hybrid nor form-based.
                        If Not bScriptRunning Then CreateWebResultsPages()
                        WrapUpSearch()
                    End If
                End If
            End If

            ' The WebClient is disposed and cleared so that it is not used again for this
            ' provider.
            If Not Provider.WebClient Is Nothing Then
                Provider.WebClient.Dispose()
                Provider.WebClient = Nothing
            End If

            ' Quiet scripts print one dot per finished provider. Verbose scripts list the
            ' providers that are still running, skipping names that cannot be found.
            If bScriptRunning Then
                If Not bScriptVerbose Then
                    Monitor(".", True)
                Else
                    ProviderText = ""
                    For Each ProviderEntry In ActiveGroup.Providers
                        Provider1 = FindProvider(ProviderEntry.ProviderName)
                        If Not Provider1 Is Nothing AndAlso Not Provider1.Killed Then
                            If ProviderText = "" Then
                                ProviderText = "Active Providers: "
                            Else
                                ProviderText &= ", "
                            End If
                            ProviderText &= ProviderEntry.ProviderName
                        End If
                    Next
                    Monitor(ProviderText, False)
                End If
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Ends a search in any mode. It stops all three timeout timers and hides the progress panels.
    ''' It files the search in the searches list only when it is a real user search. A paused script
    ''' is resumed afterwards.
    ''' </summary>
    Public Sub WrapUpSearch()

        Try

            If bScriptRunning And bScriptVerbose Then
                Monitor("Wrapping up Search", False)
            End If

            frmSelvaDor.tmrTimeOut.Stop()
            frmMiniFind.tmrTimeOut.Stop()
            frmSearchHybrid.tmrTimeOut.Stop()
            Debug.WriteLine("*********** Search Ended ************")
            frmMiniFind.pnlProgress.Visible = False
            frmSelvaDor.pnlTabProgress.Visible = False
            frmSelvaDor.pnlProgress.Visible = False
            With frmSelvaDor
                ' The tab strip is set back to its height without the progress panel, and moved
                ' back to the top.
                .pnlTabs.Height = 32
                .pnlTabsOuter.Top = 0
            End With

            ' The page-size pass is no search of the user's, so it is not filed either.
            If CommandMode Or (CurrentGroup IsNot Nothing AndAlso CurrentGroup.Name = "Set Page Sizes") Or
               (FormMode = FormModes.FM_MINI And
                  (SearchModeMini = SearchModes.SM_MATIC Or
                   SearchModeMini = SearchModes.SM_HYBRID)) Or
               (FormMode = FormModes.FM_MAIN And
                  (SearchModeMain = SearchModes.SM_MATIC Or
                   SearchModeMain = SearchModes.SM_HYBRID)) Then
            Else
                ' Saves the finished search as a cache entry. It is then added to the searches
                ' drop-down below.
                SaveSearchCacheEntry(Nothing, Nothing, True)
                If bScriptRunning And bScriptNoShow Then
                    ' A script running without display only lists the search; the selection is not
                    ' changed.
                    frmSelvaDor.tscSearches.Items.Add(CurrentSearchEntry.ToString)
                Else
                    ' The full window's own search is showing already. A toolbar meta search is
                    ' loaded into its tabs and results (as at start, its search boxes left as they
                    ' are), so its tabs show that search and not the browsers the toolbar reused.
                    bSavingCacheEntry = FormMode = FormModes.FM_MAIN Or Not CurrentSearchEntry.Meta
                    ' Items.Add returns the new item's index, and assigning it selects that item.
                    ' The two flags are only set while that selection happens and are cleared
                    ' right after.
                    bRestoringCache = True
                    frmSelvaDor.tscSearches.SelectedIndex =
                    frmSelvaDor.tscSearches.Items.Add(CurrentSearchEntry.ToString)
                    bSavingCacheEntry = False
                    bRestoringCache = False
                End If
            End If

            ' A script paused while it waited for this search is told the search has finished, and
            ' then resumes.
            If bScriptRunning And bScriptPaused Then
                With frmScriptMonitor.txtScript
                    .Text = .Text & "Finished" & vbNewLine
                End With
                RunScript()
            End If

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Ends a text fetch. It stops the timers, hides the progress panels, and redraws the results
    ''' so the fetched descriptions show. The active group is cleared and the updated search is
    ''' saved back to the cache.
    ''' </summary>
    Public Sub WrapUpTextFind()

        Try

            frmSelvaDor.tmrTimeOut.Stop()
            frmSelvaDor.tmrGroup.Stop()
            Debug.WriteLine("*********** Fetch Ended ************")
            frmMiniFind.pnlProgress.Visible = False
            frmSelvaDor.pnlTabProgress.Visible = False
            frmSelvaDor.pnlProgress.Visible = False
            frmSelvaDor.ReformatResults("TFBrowserDocumentCompleted", True)
            frmSelvaDor.EndTextFetch()
            ActiveGroup.Providers.Clear()

            SaveSearchCacheEntry(Nothing, Nothing, True)

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Moves a hybrid search from its meta phase to its web phase. It walks the meta results in
    ''' rank order and keeps each one whose URL belongs to a known web-site provider. Those
    ''' providers are collected, alphabetically and without duplicates, up to HybridLimit. The web
    ''' phase then runs on the window that started the search.
    ''' </summary>
    Public Sub MetaToWebPhase()

        Dim SearchDV As DataRowView
        Dim LastSortIdx As Short
        Dim ProviderName As String
        Dim HybridProvider As Provider
        Dim HybridGroup As New ProviderGroup("HybridSearch")

        Try

            For LastSortIdx = 0 To dvLinkRank.Count - 1

                SearchDV = dvLinkRank(LastSortIdx)
                ' This variable holds the result's URL, not a provider name; MatchingWebProvider
                ' maps it to a provider.
                ProviderName = ColValue(SearchDV, "URL", Nothing)
                ' If the user has defined the hybrid web group, only its members can match.
                ' Otherwise any base provider in the hybrid category can match.
                If MyProviderGroups.Contains(HybridWebGroup.Name) Then
                    HybridProvider = MatchingWebProvider(ProviderName, HybridWebGroup)
                Else
                    HybridProvider = MatchingWebProvider(ProviderName, HybridCategory.ID)
                End If
                If Not HybridProvider Is Nothing Then
                    ' Skipping names already present keeps each site once, even when many ranked
                    ' results point to it.
                    If Not HybridGroup.Providers.Contains(HybridProvider.Name) Then _
                    AddHybridSite(HybridGroup, New ProviderGroupEntry(HybridProvider.Name))
                    ' Rank order means the HybridLimit sites kept are the ones with the
                    ' best-ranked results.
                    If HybridGroup.Providers.Count >= HybridLimit Then Exit For
                End If

            Next

            ' If no result matched a known site, the user is told and the search ends without a
            ' web phase.
            If HybridGroup.Providers.Count = 0 Then
                MsgBox("SmartSearch - no MetaSearch results contained links to known Web Sites in Web Search Group:" &
                    HybridGroup.Name)
                WrapUpSearch()
            Else
                If FormMode = FormModes.FM_MAIN Then
                    frmSelvaDor.SearchHybridWebPhase(HybridTarget, HybridGroup)
                Else
                    frmSearchHybrid.SearchHybridWebPhase(HybridTarget, HybridGroup)
                End If
            End If

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Inserts a site into the group's 1-based Collection in case-insensitive alphabetical order,
    ''' keyed by provider name. An empty group or a name that sorts after the last entry is
    ''' appended. Otherwise the entry goes in front of the first entry that sorts after it. For
    ''' example, adding "Charlie" to [Alpha, Delta] inserts it before entry 2, giving [Alpha,
    ''' Charlie, Delta].
    ''' </summary>
    Public Sub AddHybridSite(ByRef HybridGroup As ProviderGroup,
                             SiteEntry As ProviderGroupEntry)

        Dim LastGroupIdx As Integer
        Dim TestSiteEntry As ProviderGroupEntry

        Try

            ' An empty group has no last entry to compare with, so the site is simply added.
            If HybridGroup.Providers.Count = 0 Then
                Debug.WriteLine("Adding " & SiteEntry.ProviderName & " to empty group")
                HybridGroup.Providers.Add(SiteEntry, SiteEntry.ProviderName)
            Else
                TestSiteEntry = CType(HybridGroup.Providers(HybridGroup.Providers.Count), ProviderGroupEntry)
                ' Comparing with the last entry first avoids the scan in the usual case where
                ' names arrive after it.
                If UCase(SiteEntry.ProviderName) > UCase(TestSiteEntry.ProviderName) Then
                    Debug.WriteLine("Adding " & SiteEntry.ProviderName & " at end of group")
                    HybridGroup.Providers.Add(SiteEntry, SiteEntry.ProviderName)
                Else
                    For LastGroupIdx = 1 To HybridGroup.Providers.Count
                        TestSiteEntry = CType(HybridGroup.Providers(LastGroupIdx), ProviderGroupEntry)
                        If UCase(SiteEntry.ProviderName) < UCase(TestSiteEntry.ProviderName) Then
                            Debug.WriteLine("Adding " & SiteEntry.ProviderName & " before # " & LastGroupIdx)
                            HybridGroup.Providers.Add(SiteEntry, SiteEntry.ProviderName, LastGroupIdx)
                            Exit For
                        End If
                    Next
                End If
            End If

            Debug.WriteLine(vbNewLine & "Group:")
            ' Writes the resulting order to the debug output.
            For Each TestSiteEntry In HybridGroup.Providers
                Debug.WriteLine(TestSiteEntry.ProviderName)
            Next
            Debug.WriteLine(vbNewLine)

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Finds the base provider whose BaseURL equals the stripped URL. Category "0" accepts any
    ''' category; any other value must equal the provider's Category. When several match, the one
    ''' with the shortest StartURL wins, and on equal length the first found is kept. For example,
    ''' StartURLs of 40 and 25 characters give the 25-character one. Returns Nothing when none
    ''' match.
    ''' </summary>
    Private Function MatchingWebProvider(URL As String, CategoryID As String) As Provider

        Dim Group As New Collection
        Dim Provider As Provider
        Dim BestProvider As Provider = Nothing

        Try

            URL = StripURL(URL)

            For Each Provider In BaseProviders
                If CategoryID = "0" Or CategoryID = Provider.Category Then
                    If URL = Provider.BaseURL Then
                        If BestProvider Is Nothing OrElse Len(Provider.StartURL) < Len(BestProvider.StartURL) Then
                            BestProvider = Provider
                        End If
                    End If
                End If
            Next

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

        Return BestProvider

    End Function

    ''' <summary>
    ''' Same matching rule as the category overload, but only the group's members are considered.
    ''' Members that FindProvider cannot resolve are skipped.
    ''' </summary>
    Private Function MatchingWebProvider(URL As String, ProviderGroup As ProviderGroup) As Provider

        Dim Group As New Collection
        Dim ProviderEntry As ProviderGroupEntry
        Dim Provider As Provider
        Dim BestProvider As Provider = Nothing

        Try

            URL = StripURL(URL)

            For Each ProviderEntry In ProviderGroup.Providers
                Provider = FindProvider(ProviderEntry.ProviderName)
                If Not Provider Is Nothing Then
                    If URL = Provider.BaseURL Then
                        If BestProvider Is Nothing OrElse Len(Provider.StartURL) < Len(BestProvider.StartURL) Then
                            BestProvider = Provider
                        End If
                    End If
                End If
            Next

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

        Return BestProvider

    End Function

    ''' <summary>
    ''' Builds the styled page header from the user's web-page settings. Each font placeholder
    ''' becomes its setting, and each colour gets a "#" in front. For example, colour setting
    ''' "FF0000" becomes "#FF0000". Returns Nothing if anything throws.
    ''' </summary>
    Private Function PrepHeader() As String

        Dim Header As String = PageHeader

        Try

            Select Case WebBackMode

                Case "N"

                    Header = Header.Replace("###BACK###", "")

                Case "C"

                    Header = Header.Replace("###BACK###",
                                            "style=" & Qt("background-color:#" & WebBackColor & ";"))

                Case "T"

                    Header = Header.Replace("###BACK###",
                                            "background=" & Qt("file:///" & WebBackTexture))

                Case "I"

                    Header = Header.Replace("###BACK###",
                                            "background=" & Qt("file:///" & WebBackTexture) &
                                            " bgproperties=" & Qt("fixed"))

            End Select

            Header = Header.Replace("###MN", WebMetaFontName)
            Header = Header.Replace("###MS", WebMetaFontSize)
            Header = Header.Replace("###MW", WebMetaFontWeight)
            Header = Header.Replace("###MC", "#" & WebMetaFontColor)
            Header = Header.Replace("###FN", WebFindFontName)
            Header = Header.Replace("###FS", WebFindFontSize)
            Header = Header.Replace("###FW", WebFindFontWeight)
            Header = Header.Replace("###FC", "#" & WebFindFontColor)
            Header = Header.Replace("###HN", WebHeadFontName)
            Header = Header.Replace("###HS", WebHeadFontSize)
            Header = Header.Replace("###HW", WebHeadFontWeight)
            Header = Header.Replace("###HC", "#" & WebHeadFontColor)
            Header = Header.Replace("###TN", WebTitleFontName)
            Header = Header.Replace("###TS", WebTitleFontSize)
            Header = Header.Replace("###TW", WebTitleFontWeight)
            Header = Header.Replace("###TC", "#" & WebTitleFontColor)
            Header = Header.Replace("###DN", WebDescFontName)
            Header = Header.Replace("###DS", WebDescFontSize)
            Header = Header.Replace("###DW", WebDescFontWeight)
            Header = Header.Replace("###DC", "#" & WebDescFontColor)
            Header = Header.Replace("###LN", WebLinkFontName)
            Header = Header.Replace("###LS", WebLinkFontSize)
            Header = Header.Replace("###LW", WebLinkFontWeight)
            Header = Header.Replace("###LC", "#" & WebLinkFontColor)
            Header = Header.Replace("###SN", WebSourceFontName)
            Header = Header.Replace("###SS", WebSourceFontSize)
            Header = Header.Replace("###SW", WebSourceFontWeight)
            Header = Header.Replace("###SC", "#" & WebSourceFontColor)
            Header = Header.Replace("###CN", WebCountFontName)
            Header = Header.Replace("###CS", WebCountFontSize)
            Header = Header.Replace("###CW", WebCountFontWeight)
            Header = Header.Replace("###CC", "#" & WebCountFontColor)
            Header = Header.Replace("###VN", WebViewFontName)
            Header = Header.Replace("###VS", WebViewFontSize)
            Header = Header.Replace("###VW", WebViewFontWeight)
            Header = Header.Replace("###VC", "#" & WebViewFontColor)
            Header = Header.Replace("###ON", WebOtherFontName)
            Header = Header.Replace("###OS", WebOtherFontSize)
            Header = Header.Replace("###OW", WebOtherFontWeight)
            Header = Header.Replace("###OC", "#" & WebOtherFontColor)
            Header = Header.Replace("###PN", WebPagesFontName)
            Header = Header.Replace("###PS", WebPagesFontSize)
            Header = Header.Replace("###PW", WebPagesFontWeight)
            Header = Header.Replace("###PC", "#" & WebPagesFontColor)
            Header = Header.Replace("###EN", WebTestFontName)
            Header = Header.Replace("###ES", WebTestFontSize)
            Header = Header.Replace("###EW", WebTestFontWeight)
            Header = Header.Replace("###EC", "#" & WebTestFontColor)
            Header = Header.Replace("###KN", WebTLinksFontName)
            Header = Header.Replace("###KS", WebTLinksFontSize)
            Header = Header.Replace("###KW", WebTLinksFontWeight)
            Header = Header.Replace("###KC", "#" & WebTLinksFontColor)

            Return Header

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Writes one numbered folder of static pages for the active group and opens one of them. Each
    ''' provider gets an ad page and a results page. With more than one provider, combined "All
    ''' Providers" pages are also written. The page opened is the last results page written: the
    ''' combined one when there are several providers, otherwise the only provider's page.
    ''' </summary>
    Public Sub CreateWebResultsPages()

        Dim ProviderEntry As ProviderGroupEntry
        Dim Path As String
        Dim Page As String = ""

        Try

            Path = NextPagesPath()
            For Each ProviderEntry In ActiveGroup.Providers
                ' The ad page is written first, but only the results page's file name is kept for
                ' launching.
                CreateBrowserResultsPage(Path, ProviderEntry.ProviderName, True)
                Page = CreateBrowserResultsPage(Path, ProviderEntry.ProviderName, False)
            Next
            If ActiveGroup.Providers.Count > 1 Then
                CreateBrowserResultsPage(Path, "All Providers", True)
                Page = CreateBrowserResultsPage(Path, "All Providers", False)
            End If
            LaunchBrowserResultsPage(Page, ResultsDest)

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    Private Sub LaunchBrowserResultsPage(FileName As String, ResultsDestination As BrowserTypes)

        Try

            Select Case ResultsDestination

                Case BrowserTypes.BT_EXPLORER

                    Process.Start(FileName)

                Case BrowserTypes.BT_FIREFOX

                    Process.Start("firefox.exe", "-new-tab ""File://" & FileName)

                Case BrowserTypes.BT_OPERA

                    Process.Start(sOperaPath & "opera.exe", """File://" & FileName & """")

                Case BrowserTypes.BT_FLOCK

                    Process.Start(sFlockPath & "flock.exe", "-new-tab ""File://" & FileName & """")

                Case BrowserTypes.BT_CHROME

                    Process.Start(sChromePath & "chrome.exe", """File://" & FileName & """")

                Case BrowserTypes.BT_USER

                    Process.Start(sUserBrowser, sUserBrowserArgs & """File://" & FileName & """")

            End Select

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Writes one results page (ads or organic) for a provider or for "All Providers" and returns
    ''' its full path, or Nothing on failure. The page has a header, a navigation block, the result
    ''' list, the navigation block again, and the footer.
    ''' </summary>
    Private Function CreateBrowserResultsPage(Path As String,
                                              ProviderName As String,
                                              Ads As Boolean) As String

        Dim Provider As Provider = Nothing
        Dim Count As String
        Dim AltFileName As String
        Dim FileName As String
        Dim Writer As StreamWriter
        Dim dvProvider() As DataRowView
        Dim LastFooterLine As Short

        Try

            ' The count shown is the number of ranked links for the combined page, or the number
            ' of the provider's own link rows. The ad page also shows this non-ad count. Provider
            ' stays Nothing for the combined page, which CreateBrowserPageLinks never
            ' dereferences.
            If ProviderName = "All Providers" Then
                Count = dvLinkRank.Count.ToString
            Else
                dvProvider = dvPLinkProvider.FindRows(ProviderName)
                Count = (UBound(dvProvider) + 1).ToString
                Provider = FindProvider(ProviderName)
            End If

            ' Each page's twin is the other kind of page for the same provider. The ad page links
            ' to the results page and the results page links to the ad page.
            If Ads Then
                FileName = Path & ProviderName & "Ad.htm"
                AltFileName = Path & ProviderName & ".htm"
            Else
                FileName = Path & ProviderName & ".htm"
                AltFileName = Path & ProviderName & "Ad.htm"
            End If
            Writer = New StreamWriter(FileName)
            CreateBrowserPageHeader(Writer, ProviderName)
            CreateBrowserPageLinks(Provider, Ads, Writer, ProviderName, Path, Count, AltFileName)

            ' The combined page lists whole ranked views; a provider page lists only that
            ' provider's rows.
            If ProviderName = "All Providers" Then
                If Ads Then
                    CreateBrowserResultsListAP(dvAdLinkRank, Ads, Writer)
                Else
                    CreateBrowserResultsListAP(dvLinkRank, Ads, Writer)
                End If
            Else
                CreateBrowserResultsList(ProviderName, Ads, Writer)
            End If

            CreateBrowserPageLinks(Provider, Ads, Writer, ProviderName, Path, Count, AltFileName)

            For LastFooterLine = LBound(PageFooter) To UBound(PageFooter)
                Writer.WriteLine(PageFooter(LastFooterLine))
            Next
            Writer.Close()
            Writer.Dispose()
            Return FileName

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Writes the filled stylesheet header, the banner naming the provider, and a rule under it.
    ''' </summary>
    Private Sub CreateBrowserPageHeader(Writer As StreamWriter,
                                        ProviderName As String)

        Dim PageTTLOut As String

        Try

            Writer.WriteLine(PrepHeader())
            PageTTLOut = PageTitle.Replace("###PROVIDER###", ProviderName)
            Writer.WriteLine(PageTTLOut)
            Writer.WriteLine("<hr>")

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Writes the navigation block. It shows the result count, then the Results/Ads toggle: the
    ''' current view as plain text and the other view as a link to AltFileName. A single-provider
    ''' page also gets a link to the live results. When the group has more than one provider, a line
    ''' of links to the other pages follows.
    ''' </summary>
    Private Sub CreateBrowserPageLinks(Provider As Provider,
                                       Ads As Boolean,
                                       Writer As StreamWriter,
                                       ProviderName As String,
                                       Path As String,
                                       Count As String,
                                       AltFileName As String)

        Dim LastLink As String

        Try

            LastLink = PageCount.Replace("###COUNT###", Count)
            ' On the ad page "Results" is the link and "Ads" is plain text. On the results page it
            ' is the other way round, so the file URL is filled in after the link part has been
            ' appended.
            If Ads Then
                LastLink &= PageViewLink.Replace("###VIEW###", "Results")
                LastLink = LastLink.Replace("###VIEWURL###", "file://" & AltFileName)
                LastLink &= PageView.Replace("###VIEW###", "Ads") & "<br>"
            Else
                LastLink &= PageView.Replace("###VIEW###", "Results")
                LastLink &= PageViewLink.Replace("###VIEW###", "Ads") & "<br>"
                LastLink = LastLink.Replace("###VIEWURL###", "file://" & AltFileName)
            End If
            If Not ProviderName = "All Providers" Then
                LastLink &= PageViewWeb.Replace("###RefreshURL###", Provider.RefreshURL)
            End If
            Writer.WriteLine(LastLink)

            If ActiveGroup.Providers.Count > 1 Then _
            CreateBrowserOtherPagesLine(ProviderName, Path, Ads, Writer)
            Writer.WriteLine("<br><hr>")
            Writer.WriteLine("<br>")

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Writes one entry per row of a ranked view, in the view's order. Title, description and URL
    ''' are HTML-escaped. The sources text is looked up from the raw URL, and only when sources are
    ''' shown.
    ''' </summary>
    Public Sub CreateBrowserResultsListAP(ResultsDataView As DataView,
                                    Ads As Boolean,
                                    Writer As StreamWriter)

        Dim ResultDV As DataRowView
        Dim LastLine As Short
        Dim Sources As String = Nothing
        Dim URL As String

        Try

            For LastLine = 0 To ResultsDataView.Count - 1

                ResultDV = ResultsDataView.Item(LastLine)
                URL = ColValue(ResultDV, "URL", Nothing)
                If bShowSourcesBrw Then Sources = Globals.Sources(URL, Ads)
                CreateBrowserResultEntry(HTMLText(ColValue(ResultDV, "Title", Nothing)),
                                         HTMLText(ColValue(ResultDV, "Desc", Nothing)),
                                         HTMLText(URL),
                                         Sources,
                                         Writer)

            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Writes a provider's entries. It takes the provider's rows from the provider-keyed view, then
    ''' looks up each row's full link record by URL in the URL-keyed view of the same kind. Only the
    ''' first match is used. A URL with no link record is skipped, since FindRows returns an empty
    ''' array and its upper bound is -1.
    ''' </summary>
    Public Sub CreateBrowserResultsList(ProviderName As String,
                                        Ads As Boolean,
                                        Writer As StreamWriter)

        Dim dvProvider() As DataRowView
        Dim LastProvider As Short
        Dim LinkDV() As DataRowView
        Dim ResultDV As DataRowView
        Dim URL As String
        Dim Sources As String = Nothing

        Try

            If Ads Then
                dvProvider = dvAdPLinkProvider.FindRows(ProviderName)
            Else
                dvProvider = dvPLinkProvider.FindRows(ProviderName)
            End If
            For LastProvider = 0 To UBound(dvProvider)

                If Ads Then
                    LinkDV = dvAdLinkURL.FindRows(dvProvider(LastProvider)("URL"))
                Else
                    LinkDV = dvLinkURL.FindRows(dvProvider(LastProvider)("URL"))
                End If

                If Not UBound(LinkDV) = -1 Then
                    ResultDV = LinkDV(0)
                    URL = ColValue(ResultDV, "URL", Nothing)
                    If bShowSourcesBrw Then Sources = Globals.Sources(URL, Ads)
                    CreateBrowserResultEntry(HTMLText(ColValue(ResultDV, "Title", Nothing)),
                                             HTMLText(ColValue(ResultDV, "Desc", Nothing)),
                                             HTMLText(URL),
                                             Sources,
                                             Writer)
                End If

            Next

        Catch ex As Exception
            LogError(ex, ProviderName, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Writes one result: a linked title, the description cut into lines, the URL, the optional
    ''' checker links and sources, and a blank line.
    ''' </summary>
    Private Sub CreateBrowserResultEntry(Title As String,
                                         Description As String,
                                         URL As String,
                                         Sources As String,
                                         Writer As StreamWriter)

        Dim DescLines As Collection
        Dim DescLine As String
        Dim DescText As String = ""
        Dim ResultLine As String

        Try

            ResultLine = ResTitle.Replace("###TITLE###", Title)

            If Not UCase(Left(URL, 4)) = "HTTP" Then
                ResultLine = ResultLine.Replace("###TITLE-URL###", "http://" & URL)
            Else
                ResultLine = ResultLine.Replace("###TITLE-URL###", URL)
            End If

            Writer.WriteLine(ResultLine)

            ' Each piece of at most 90 characters is followed by a line break, so long
            ' descriptions wrap at word boundaries.
            DescLines = BreakDescLine(Description)
            For Each DescLine In DescLines
                DescText &= DescLine & "</br>"
            Next
            ResultLine = ResDesc.Replace("###DESCRIPTION###", DescText)
            Writer.WriteLine(ResultLine)

            ResultLine = ResURL.Replace("###URL###", URL)
            Writer.WriteLine(ResultLine)

            If bShowCheckersBrw Then _
            Writer.WriteLine(CheckURLLine(URL))

            If bShowSourcesBrw Then
                ResultLine = ResSource.Replace("###SOURCE###", Sources)
                Writer.WriteLine(ResultLine)
            End If

            Writer.WriteLine(ResGap)

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Writes an already-built page to Path plus Name plus ".htm" and returns that path, or Nothing
    ''' on failure.
    ''' </summary>
    Private Function SaveResultsWebPage(Path As String,
                                        Name As String,
                                        Page As String) As String

        Dim Writer As StreamWriter

        Try

            Writer = New StreamWriter(Path & Name & ".htm")
            Writer.WriteLine(Page)
            Writer.Close()
            Writer.Dispose()
            Return Path & Name & ".htm"

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Splits a description into pieces of at most 90 characters, breaking where possible before a
    ''' non-alphanumeric character. The last piece, which may be empty, is always added, so the
    ''' result is never an empty collection.
    ''' </summary>
    Private Function BreakDescLine(Description As String) As Collection

        Dim Group As New Collection
        Dim LastChar

        Try

            While Len(Description) > 90

                ' The scan starts at zero-based index 90, the character just past a 90-character
                ' cut, and walks back while it sees letters or digits. If index 90 is a space, the
                ' cut is exactly 90 and the space starts the next piece. If the scan reaches index
                ' 1 without finding a break, the cut falls back to a hard 90.
                LastChar = 90
                While Char.IsLetterOrDigit(Description, LastChar) And LastChar > 1
                    LastChar -= 1
                End While
                If LastChar = 1 Then LastChar = 90

                Group.Add(Left(Description, LastChar))
                Description = Right(Description, Len(Description) - LastChar)

            End While

            Group.Add(Description)

            Return Group

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes the "Other Result Pages" line. It first lists the combined page, then each active
    ''' provider that has a parser, so web-site providers have no pages and are left out. The page
    ''' being written (Skip) appears as plain text; every other page is a file link of the same
    ''' kind, ad or results.
    ''' </summary>
    Private Sub CreateBrowserOtherPagesLine(Skip As String,
                                            Path As String,
                                            Ads As Boolean,
                                            Writer As StreamWriter)

        Dim OtherLine As String = ""
        Dim ProviderEntry As ProviderGroupEntry
        Dim Provider As Provider

        Try

            Writer.WriteLine(PageLinks)

            If Skip = "All Providers" Then
                OtherLine = ResPage.Replace("###PAGE###", "All Providers")
                Writer.WriteLine(OtherLine)
            Else
                OtherLine = ResPageLink.Replace("###PAGE###", "All Providers")
                If Ads Then
                    OtherLine = OtherLine.Replace("###PAGE-URL###", "file://" & Path & "All ProvidersAd.htm")
                Else
                    OtherLine = OtherLine.Replace("###PAGE-URL###", "file://" & Path & "All Providers.htm")
                End If
                Writer.WriteLine(OtherLine)
            End If

            For Each ProviderEntry In ActiveGroup.Providers
                Provider = FindProvider(ProviderEntry.ProviderName)
                If Provider IsNot Nothing AndAlso Not Provider.Parser = Nothing Then
                    If ProviderEntry.ProviderName = Skip Then
                        OtherLine = ResPage.Replace("###PAGE###", ProviderEntry.ProviderName)
                        Writer.WriteLine(OtherLine)
                    Else
                        OtherLine = ResPageLink.Replace("###PAGE###", ProviderEntry.ProviderName)
                        If Ads Then
                            OtherLine = OtherLine.Replace("###PAGE-URL###",
                                                          "file://" & Path & ProviderEntry.ProviderName & "Ad.htm")
                        Else
                            OtherLine = OtherLine.Replace("###PAGE-URL###",
                                                          "file://" & Path & ProviderEntry.ProviderName & ".htm")
                        End If
                        Writer.WriteLine(OtherLine)
                    End If
                End If
            Next

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Builds the checker-link line for one URL. It takes each configured checker's URL and either
    ''' puts the stripped address where "~~~" appears or appends it. The result goes into the
    ''' placeholder matching the checker's name. If anything throws, the line built so far is
    ''' returned.
    ''' </summary>
    Private Function CheckURLLine(TestURL As String) As String

        Dim StrippedURL As String
        Dim LinkLine As String = TestLinks
        Dim DestURL As String
        Dim Checker As SiteChecker

        Try

            StrippedURL = StripURL(TestURL)

            For Each Checker In SiteCheckers
                DestURL = Checker.URL
                Select Case Checker.Name

                    Case "Web Of Trust"
                        If Not InStr(DestURL, "~~~") = 0 Then
                            DestURL = DestURL.Replace("~~~", StrippedURL)
                        Else
                            DestURL &= StrippedURL
                        End If
                        LinkLine = LinkLine.Replace("###WOT###", DestURL)

                    Case "McAfee SiteAdvisor"
                        If Not InStr(DestURL, "~~~") = 0 Then
                            DestURL = DestURL.Replace("~~~", StrippedURL)
                        Else
                            DestURL &= StrippedURL
                        End If
                        LinkLine = LinkLine.Replace("###MC###", DestURL)

                    Case "Norton Safe Web"
                        If Not InStr(DestURL, "~~~") = 0 Then
                            DestURL = DestURL.Replace("~~~", StrippedURL)
                        Else
                            DestURL &= StrippedURL
                        End If
                        LinkLine = LinkLine.Replace("###NSW###", DestURL)

                End Select

            Next

            Return LinkLine

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

            Return LinkLine

        End Try

    End Function

    Private Function PrepWOTURL(URL As String) As String

        Try

            If Len(URL) < 4 OrElse Not UCase(Left(URL, 4)) = "HTTP" Then
                Return "http://" & URL
            End If

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

        Return URL

    End Function

    ''' <summary>
    ''' Escapes text for HTML. "&amp;" is replaced first, so the entities added afterwards are not
    ''' escaped again. For example, "a&lt;b&amp;c" becomes "a&amp;lt;b&amp;amp;c". Nothing or an
    ''' empty string gives Nothing, because VB treats an empty string as equal to Nothing.
    ''' </summary>
    Private Function HTMLText(Source As String) As String

        Dim Temp As String = Source
        Try

            If Not Source = Nothing Then

                Temp = Temp.Replace("&", "&amp;")
                Temp = Temp.Replace("<", "&lt;")
                Temp = Temp.Replace(">", "&gt;")
                Temp = Temp.Replace("""", "&quot;")
                Temp = Temp.Replace("'", "&#39;")

                Return Temp

            End If

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns today's folder under the web pages path, named as the year followed by the two-digit
    ''' month and day, with a trailing backslash. Dir returns an empty string when the folder is
    ''' missing, and that compares equal to Nothing, so the folder is created then.
    ''' </summary>
    Private Function DailyPagesPath() As String

        Dim DateString As String

        Try

            DateString = Now.Year & Strings.Format(Now.Month, "00") & Strings.Format(Now.Day, "00")
            If Dir(sWebPagesPath & DateString, FileAttribute.Directory) = Nothing Then
                MkDir(sWebPagesPath & DateString)
            End If
            Return sWebPagesPath & DateString & "\"

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Creates the next numbered folder for one set of results pages inside today's folder. It
    ''' takes the highest numeric value among the existing folder names, adds one, and pads the
    ''' result to eight digits. For example, existing folders "00000003" and "00000007" give
    ''' "00000008". A folder name that Val cannot read counts as 0.
    ''' </summary>
    Private Function NextPagesPath() As String

        Dim DailyDir As DirectoryInfo
        Dim Subdirectory As DirectoryInfo
        Dim Subdirectories As DirectoryInfo()
        Dim LastSubnum As Short = 0
        Dim NewPath As String

        Try

            NewPath = DailyPagesPath()
            DailyDir = New DirectoryInfo(NewPath)
            Subdirectories = DailyDir.GetDirectories

            For Each Subdirectory In Subdirectories
                LastSubnum = Max(LastSubnum, Val(Subdirectory.Name))
            Next

            NewPath &= Strings.Format(LastSubnum + 1, "00000000")
            MkDir(NewPath)
            Return NewPath & "\"

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Resolves a provider name for the mode of the active window. Form searches look only in
    ''' CurrentFormProviders. Other modes try BaseProviders and then MyProviders, so a base provider
    ''' wins when both hold the name. An empty name, a missing name, or an error returns Nothing.
    ''' </summary>
    Private Function FindProvider(ProviderName As String) As Provider

        Dim FindMode As SearchModes

        Try

            If Not ProviderName = Nothing Then

                If FormMode = FormModes.FM_MAIN Then
                    FindMode = SearchModeMain
                Else
                    FindMode = SearchModeMini
                End If

                If FindMode = SearchModes.SM_FORM Then
                    If CurrentFormProviders.Contains(ProviderName) Then
                        Return CurrentFormProviders(ProviderName)
                    End If
                Else
                    If BaseProviders.Contains(ProviderName) Then
                        Return BaseProviders(ProviderName)
                    End If
                    If MyProviders.Contains(ProviderName) Then
                        Return MyProviders(ProviderName)
                    End If
                End If

            End If

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try

        Return Nothing

    End Function

End Module
