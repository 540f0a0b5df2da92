' Turns a search results page into ParsedLink entries, with one parser for Walhello and two
' alternative parsers for Yahoo layouts. Each parser appends its results to the caller's
' collection and sets BrowserURL to the next-page address, or Nothing when no next link is found.
' The Walhello parser and YahooParser2 scan the page's text lines, while YahooParser1 reads result
' anchors from the element collection and matches their titles back to the text lines to find
' descriptions. YahooParser tries YahooParser1 first and runs YahooParser2 only if nothing was
' added. Every method catches exceptions and passes them to LogError, so a failure part way
' through leaves whatever results were already added.
Imports System.Windows.Forms

Partial Public Class Parsers


#Region " Walhello Parsers "

    ''' <summary>
    ''' Sponsored entries lie between the "Priority Submissions: " and "Web Search Results: " marker
    ''' lines, and web entries follow the second marker. Each entry starts with a numbered line such
    ''' as "3.".
    ''' </summary>
    Public Sub WalhelloParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)

        Try
            Dim LinkElement As HtmlElement
            Dim LineNum As Short = 0
            Dim ResultsStartLine As Short = 1
            Dim EndOfSponsors As Short
            Dim EndOfURL As Short
            Dim LinkCount As Short = 0
            Dim Title As String = ""
            Dim Description As String = ""
            Dim URL As String = ""
            Dim Line As String

            'Find the start of the sponsor results
            While LineNum < UBound(Lines) AndAlso InStr(Lines(LineNum), "Priority Submissions: ", CompareMethod.Text) = 0
                LineNum += 1
            End While
            'Find the start of the web results
            ResultsStartLine = LineNum + 1
            ' If the web marker is never found, ResultsStartLine ends at the last index, which
            ' makes the sponsor block below skip.
            While ResultsStartLine < UBound(Lines) AndAlso InStr(Lines(ResultsStartLine), "Web Search Results: ", CompareMethod.Text) = 0
                ResultsStartLine += 1
            End While
            'Parse the sponsors if they exist
            If ResultsStartLine > (LineNum + 2) And ResultsStartLine < UBound(Lines) Then
                ' The loop stops three lines short of the web marker and of the end of the array,
                ' because an entry reads up to four lines past its numbered line.
                While LineNum < (UBound(Lines) - 3) And LineNum < (ResultsStartLine - 3)
                    LineNum += 1
                    Line = Trim(Lines(LineNum))
                    If Len(Line) > 1 Then
                        ' Left drops the trailing period, so "12." gives "12", which passes
                        ' IsNumeric. A line that is only "." has length 1 and was skipped above.
                        If Right(Line, 1) = "." And IsNumeric(Left(Line, Len(Line) - 1)) Then
                            Title = Trim(Lines(LineNum + 1))
                            ' The sponsor layout has the title at +1, the description at +3 and
                            ' the URL at +4. The line at +2 is not read.
                            Description = Trim(Lines(LineNum + 3))
                            URL = Trim(Lines(LineNum + 4))
                            ' A URL line such as "URL:example.com" becomes "example.com".
                            If UCase(Left(URL, 4)) = "URL:" Then URL = Right(URL, Len(URL) - 4)
                            URL = GroomURL(URL)
                            InspectURL("Walhello Ad", URL)

                            ' True marks the entry as sponsored, the same case that is labelled
                            ' "Walhello Ad" in the InspectURL call.
                            ParseResults.Add(New ParsedLink(True, Title, Description, URL, Nothing))

                            ' This moves past the six lines of the entry, and the loop then adds
                            ' one more before testing the next line.
                            LineNum += 6
                        End If
                    End If
                End While
            End If
            'Find the start of the web searches
            LineNum = 1
            While LineNum < UBound(Lines) AndAlso InStr(Lines(LineNum), "Web Search Results: ", CompareMethod.Text) = 0
                LineNum += 1
            End While
            'Parse the web results
            While LineNum < (UBound(Lines) - 3) And ResultsStartLine > 0 And LinkCount < PageSize
                LineNum += 1
                Line = Trim(Lines(LineNum))
                If Len(Line) > 1 Then
                    If Right(Line, 1) = "." And IsNumeric(Left(Line, Len(Line) - 1)) Then
                        LineNum += 1
                        Title = Trim(Lines(LineNum))
                        ' EndOfSponsors is reused here as the position of the ranking link text.
                        ' For example, "Foo show webpage ranking" gives position 5, which keeps
                        ' "Foo ".
                        EndOfSponsors = InStr(Title, "show webpage ranking", CompareMethod.Text)
                        If EndOfSponsors <> 0 Then Title = Left(Title, EndOfSponsors - 1)
                        Description = Trim(Lines(LineNum + 1))
                        ResultsStartLine = LineNum + 1
                        ' This searches forward from the line after the description for the first
                        ' line that starts with "URL:" in any case. ResultsStartLine is reused as
                        ' the scan cursor.
                        While ResultsStartLine < (UBound(Lines) - 3)
                            ResultsStartLine += 1
                            Line = Trim(Lines(ResultsStartLine))
                            If Len(Line) > 4 Then
                                If UCase(Left(Line, 4)) = "URL:" Then
                                    URL = Trim(Right(Line, Len(Line) - 4))
                                    LineNum = ResultsStartLine + 1
                                    Exit While
                                End If
                            End If
                        End While
                        Description = Description.Replace("more from cache", "")
                        URL = GroomURL(URL)
                        InspectURL("Walhello", URL)

                        ParseResults.Add(New ParsedLink(False, Title, Description, URL, Nothing))

                        LinkCount += 1
                        ' Parsing resumes on the line after the URL line, or after wherever the
                        ' scan stopped.
                        LineNum = ResultsStartLine + 1
                    End If
                End If
            End While

            'Extract the URL for the next page of results
            BrowserURL = Nothing
            ' Only the first link whose text is exactly "next" is used. Its first quoted attribute
            ' value is taken as a path relative to the Walhello host.
            For Each LinkElement In Links
                If LinkElement.OuterText = "next" Then
                    EndOfSponsors = InStr(LinkElement.OuterHtml, """")
                    If EndOfSponsors <> 0 Then
                        EndOfSponsors += 1
                        EndOfURL = InStr(EndOfSponsors, LinkElement.OuterHtml, """")
                        If EndOfURL > EndOfSponsors Then
                            ' For example, OuterHtml `<A href="search?p=2">next</A>` gives the
                            ' quote at position 4, and the value runs from 5 up to the next quote,
                            ' which yields "search?p=2".
                            BrowserURL = "http://www.walhello.info/" & Mid(LinkElement.OuterHtml, EndOfSponsors, EndOfURL - EndOfSponsors)
                            ' Removing "amp;" turns the HTML-escaped "&amp;" separators back into
                            ' "&".
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next
        Catch Exp As Exception
            LogError(Exp, Nothing, Nothing)
        End Try

    End Sub

#End Region

#Region " Yahoo Parsers "

    ''' <summary>
    ''' The fallback runs only when the collection is still empty after the first pass. A collection
    ''' that the caller passed in with items already in it therefore also prevents the fallback.
    ''' </summary>
    Public Sub YahooParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)

        ' YahooParser1 always overwrites BrowserURL, so the value the caller passed is saved here
        ' and restored before the second attempt.
        Dim OrigBrowserURL As String = BrowserURL

        Try
            YahooParser1(ParseResults, BrowserURL, InitURL, PageSize, Lines, Links)

            If ParseResults.Count = 0 Then
                BrowserURL = OrigBrowserURL
                YahooParser2(ParseResults, BrowserURL, InitURL, PageSize, Lines, Links)
            End If
        Catch Exp As Exception
            LogError(Exp, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Results come from the anchors whose HTML contains "class=yschttl href=". Titles are taken
    ''' from the anchor text, and descriptions are found by locating that title among the page's
    ''' text lines.
    ''' </summary>
    Public Sub YahooParser1(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)

        Try
            Dim LinkElement As HtmlElement
            Dim LinkCount As Short = 0
            Dim StartOfWebLinks As Short = 0
            Dim LineNum As Short = 0
            Dim TempNum As Short
            Dim EOLink As Short
            Dim Title As String = ""
            Dim Description As String = ""
            Dim URL As String = ""

            'Find the start of the web searches
            While LineNum < UBound(Lines) - 1
                ' If no "Web Results" line exists, StartOfWebLinks stays 0 and description lookups
                ' start from the top of the page.
                If InStr(Lines(LineNum), "Web Results", CompareMethod.Text) <> 0 Then
                    StartOfWebLinks = LineNum
                    Exit While
                End If
                LineNum += 1
            End While
            'Parse the web searches
            For Each LinkElement In Links
                If InStr(LinkElement.OuterHtml, "class=yschttl href=", CompareMethod.Text) <> 0 Then
                    Title = Trim(LinkElement.OuterText)
                    ' Anchors that point at the rds.yahoo.com redirect carry the real address
                    ' after a "**" marker, which GetYahooURL extracts.
                    If InStr(LinkElement.OuterHtml, "class=yschttl href=""http://rds.yahoo.com", CompareMethod.Text) = 0 Then
                        'extract the URL directly
                        URL = ExtractLink(LinkElement.OuterHtml, True)
                    Else
                        'strip the URL from the embedded yahoo info
                        URL = GetYahooURL(LinkElement.OuterHtml)
                    End If
                    'find the line number of the link within the overall document
                    'and then extract the description
                    Description = GetYahooDesc(StartOfWebLinks, Lines, Title)

                    URL = GroomURL(URL)
                    InspectURL("Yahoo", URL)

                    ParseResults.Add(New ParsedLink(False, Title, Description, URL, Nothing))
                    LinkCount += 1
                End If
            Next
            'Extract the URL for the next page of results
            BrowserURL = Nothing
            ' This takes the first quoted attribute value of the first link whose text contains
            ' "Next >", compared without regard to case.
            For Each LinkElement In Links
                If InStr(LinkElement.OuterText, "Next >", CompareMethod.Text) <> 0 Then
                    EOLink = InStr(LinkElement.OuterHtml, """")
                    If EOLink <> 0 Then
                        EOLink += 1
                        TempNum = InStr(EOLink, LinkElement.OuterHtml, """")
                        If TempNum > EOLink Then
                            ' Unlike the Walhello parser, the quoted value is used with no host
                            ' prefix.
                            BrowserURL = Mid(LinkElement.OuterHtml, EOLink, TempNum - EOLink)
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next
        Catch Exp As Exception
            LogError(Exp, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Line is ByRef. After a match it moves to two lines past the matched title, so the caller's
    ''' start index advances. Successive titles are therefore searched in page order, and a repeated
    ''' title matches its next occurrence.
    ''' </summary>
    Private Function GetYahooDesc(ByRef Line As Short, ByVal Lines() As String, ByVal TargetTitle As String) As String

        Dim TempNum As Integer = Line
        Dim Result As String = ""

        Try
            TargetTitle = UCase(TargetTitle)
            ' The comparison is case-insensitive against the trimmed line. The search stops at the
            ' second-to-last index even if there is no match.
            Do While TempNum < UBound(Lines) - 1 And UCase(Trim(Lines(TempNum))) <> TargetTitle
                TempNum += 1
            Loop
            If UCase(Trim(Lines(TempNum))) = TargetTitle Then
                Line = TempNum + 2
                ' The line right after the title is returned untrimmed as the description.
                Return Lines(TempNum + 1)
            End If
        Catch Exp As Exception
            LogError(Exp, Nothing, Nothing)
        End Try

        ' This is reached when the title is not found or the lookup throws, and in either case
        ' Line is left unchanged.
        Return Nothing

    End Function

    Private Function GetYahooURL(ByVal OuterHTML As String) As String

        Dim TempPos1, TempPos2 As Short
        Dim URL As String = ""

        Try
            TempPos1 = InStr(OuterHTML, "**")
            ' The "**" must be followed by more than two characters before the end of the string.
            ' Otherwise "" is returned.
            If TempPos1 <> 0 And TempPos1 + 4 < Len(OuterHTML) Then
                TempPos1 += 2
                TempPos2 = InStr(TempPos1, OuterHTML, """")
                If TempPos2 <> 0 Then
                    URL = Trim(Mid(OuterHTML, TempPos1, TempPos2 - TempPos1))
                    ' Only the lowercase escape "%3a" is replaced, and other percent escapes are
                    ' kept as they are.
                    URL = URL.Replace("%3a", ":")
                End If
            End If
        Catch Exp As Exception
            LogError(Exp, Nothing, Nothing)
        End Try

        Return URL

    End Function

    ''' <summary>
    ''' Each result is a title line, a description that may span one to three lines, and a URL line,
    ''' with optional "View as HTML", "Quick Links:" and "Warning:" lines in between. Parsing stops
    ''' at PageSize results or at a "SPONSOR RESULTS" marker.
    ''' </summary>
    Public Sub YahooParser2(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)

        Try
            Dim LinkElement As HtmlElement
            Dim SponsorStartLine As Short = 0
            Dim LinkCount As Short = 0
            Dim LineNum As Short = 0
            Dim SponsorStarted As Boolean = False
            Dim CacheLink As String = ""
            Dim Title As String = ""
            Dim Description As String = ""
            Dim URL As String = ""
            Dim TempPos1 As Short
            Dim EOLink As Short
            Dim TempNum As Short
            Dim SubNum As Integer
            Dim Source As String

            'Find the start of the web searches
            While LineNum < UBound(Lines) AndAlso InStr(Lines(LineNum), "WEB RESULTS") = 0
                LineNum += 1
            End While

            'Parse the searches

            While LineNum < UBound(Lines) - 2 And LinkCount < PageSize And Not SponsorStarted

                If SponsorStarted Then
                    If CacheLink <> Nothing Then
                        Title = CacheLink
                        CacheLink = Nothing
                        LineNum -= 1
                    Else
                        Title = Trim(Lines(LineNum))
                    End If
                    If InStr(Lines(LineNum), "Also try:") > 0 Then
                        LineNum += 1
                        Title = Trim(Lines(LineNum))
                    End If
                    Description = Lines(LineNum + 1)
                    URL = Lines(LineNum + 2)

                    URL = GroomURL(URL)
                    InspectURL("Yahoo Ad", URL)

                    ParseResults.Add(New ParsedLink(True, Title, Description, URL, Nothing))

                    LineNum += 3
                Else
                    Title = Trim(Lines(LineNum))
                    ' The first result's title can share the line with the "WEB RESULTS" marker,
                    ' so only that line is cut after the marker.
                    If LinkCount = 0 Then
                        TempPos1 = InStr(Title, "WEB RESULTS")
                        If TempPos1 <> 0 Then
                            ' "WEB RESULTS" is 11 characters, so this keeps only what follows the
                            ' marker. For example, "WEB RESULTS Foo" keeps "Foo".
                            Title = Trim(Right(Title, Len(Title) - TempPos1 - 10))
                        End If
                    End If
                    ' A " - View as HTML" line after the title is passed over so that the
                    ' description is read from the line after it.
                    If InStr(Lines(LineNum + 1), " - View as HTML") > 0 Then LineNum += 1
                    Description = Lines(LineNum + 1)
                    URL = Lines(LineNum + 2)
                    ' IsYahooUrlLine decides where the description ends. If the line after the
                    ' title already looks like a URL, stepping back one line makes the URL read
                    ' below pick it up.
                    If IsYahooUrlLine(Description) AndAlso Not IsYahooUrlLine(URL) Then
                        LineNum -= 1
                    ElseIf Not IsYahooUrlLine(URL) AndAlso LineNum < UBound(Lines) - 3 AndAlso IsYahooUrlLine(Lines(LineNum + 3)) Then
                        'Is the description 2 lines long
                        Description += " " + URL
                        ' For a two-line description, with the title at 10, text at 11 and 12, and
                        ' the URL at 13, LineNum becomes 11 and the URL is read from 13.
                        LineNum += 1
                    ElseIf Not IsYahooUrlLine(URL) AndAlso LineNum < UBound(Lines) - 4 AndAlso Not IsYahooUrlLine(Lines(LineNum + 3)) AndAlso IsYahooUrlLine(Lines(LineNum + 4)) Then
                        'is the description 3 lines long
                        Description += " " + URL + " " + Lines(LineNum + 3)
                        ' For a three-line description, the lines at +1, +2 and +3 are joined, and
                        ' the URL is then read from +4.
                        LineNum += 2
                    End If

                    ' These two checks run in order, so both a "Quick Links:" line and a
                    ' "Warning:" line can be passed over before the URL line.
                    If InStr(Lines(LineNum + 2), "Quick Links:") > 0 Then LineNum += 1
                    If InStr(Lines(LineNum + 2), "Warning:") > 0 Then LineNum += 1
                    URL = Lines(LineNum + 2)
                    'remove the relevance rankings from the URL
                    TempPos1 = InStr(URL, " - ")
                    ' "example.com/page - 12k - cached" is cut at the first " - ", which gives
                    ' "example.com/page".
                    If TempPos1 <> 0 Then URL = Left(URL, TempPos1 - 1)
                    'remove the page number from the URL
                    TempPos1 = InStr(URL, "...")
                    ' A URL shortened with "..." is cut to its visible prefix. The full address is
                    ' then looked for in the anchor whose text equals the title, ignoring case. If
                    ' no anchor matches, the shortened prefix is kept.
                    If TempPos1 <> 0 Then
                        URL = Left(URL, TempPos1 - 1)
                        'find the link in the listing with the most text
                        For Each LinkElement In Links
                            If String.Compare(Title, LinkElement.OuterText, True) = 0 Then
                                'if the URL contains encoded characters then decode the URL
                                'using the built in function loses the slash omitted between 
                                'host and path in the returned anchor tag (not clear why)
                                Source = ReplacePercentChars(LinkElement.OuterHtml)
                                ' Decoding runs at most five times in all: once above and up to
                                ' four more times while a "%" remains.
                                For SubNum = 1 To 4
                                    If InStr(Source, "%") = 0 Then Exit For
                                    Source = ReplacePercentChars(Source)
                                Next SubNum
                                ' The shortened prefix is located in the decoded HTML, and the
                                ' address is taken from there up to the next double quote.
                                TempNum = InStr(Source, URL, CompareMethod.Text)
                                If TempNum <> 0 Then
                                    EOLink = InStr(TempNum + 1, Source, """")
                                    If EOLink <> 0 Then
                                        URL = Mid(Source, TempNum, EOLink - TempNum)
                                    End If
                                End If
                                Exit For
                            End If
                        Next
                    End If

                    TempPos1 = InStr(URL, "SPONSOR RESULTS")
                    ' A URL line that starts with the marker holds no result, so the loop ends
                    ' without adding one. Otherwise the result is still added, and SponsorStarted
                    ' ends the loop after it.
                    If TempPos1 > 0 Then
                        SponsorStarted = True
                        If TempPos1 = 1 Then
                            Exit While
                        Else
                            ' The marker is 15 characters, and one more character is dropped. For
                            ' example, "a.com SPONSOR RESULTS Foo" has the marker at position 7
                            ' and length 25, which keeps the last 3 characters, "Foo", and leaves
                            ' "a.com " as the URL.
                            CacheLink = Right(URL, Len(URL) - TempPos1 - 15)
                            URL = Left(URL, TempPos1 - 1)
                        End If
                    End If

                    URL = GroomURL(URL)
                    InspectURL("Yahoo", URL)

                    ParseResults.Add(New ParsedLink(False, Title, Description, URL, Nothing))
                    LinkCount += 1
                    ' This moves past the title, description and URL lines of this result. Lines
                    ' that were skipped earlier were already added to LineNum.
                    LineNum += 3

                    ' A "more results from" line after the URL is passed over.
                    If InStr(Lines(LineNum), "more results from ", CompareMethod.Text) <> 0 Then LineNum += 1
                    ' The sponsor marker counts only when it begins the trimmed line.
                    If InStr(Trim(Lines(LineNum)), "SPONSOR RESULTS", CompareMethod.Text) = 1 Then
                        Exit While
                    End If
                End If
            End While

            'Extract the URL for the next page of results
            BrowserURL = Nothing
            For Each LinkElement In Links
                If InStr(LinkElement.OuterText, "Next >", CompareMethod.Text) <> 0 Then
                    EOLink = InStr(LinkElement.OuterHtml, """")
                    If EOLink <> 0 Then
                        EOLink += 1
                        TempNum = InStr(EOLink, LinkElement.OuterHtml, """")
                        If TempNum > EOLink Then
                            BrowserURL = Mid(LinkElement.OuterHtml, EOLink, TempNum - EOLink)
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next
        Catch Exp As Exception
            LogError(Exp, Nothing, Nothing)
        End Try

    End Sub

    Private Function IsYahooUrlLine(ByVal Line As String) As Boolean
        Dim Result As Boolean
        Try
            Result = ((InStr(Line, "http", CompareMethod.Text) = 1 OrElse InStr(Line, "www.", CompareMethod.Text) = 1) OrElse (InStr(Line, "- cached", CompareMethod.Text) <> 0))
            Return Result
        Catch Exp As Exception
            LogError(Exp, Nothing, Nothing)
        End Try
        Return False
    End Function

#End Region

#Region " Alta Vista "

    ''' <summary>
    ''' Four lookups are tried in a fixed order: exact title, title prefix, exact URL, then URL
    ''' prefix. The first lookup that finds something decides the result.
    ''' </summary>
    Private Function GetLink(ByVal Title As String, ByVal URL As String, ByVal Links As Collection) As String

        Try
            ' Both values are uppercased and trimmed once here. GetLinkByTitle and GetLinkByURL
            ' compare against them as given, without normalising them again.
            Title = UCase(Trim(Title))
            URL = UCase(Trim(URL))

            Dim Link As String = GetLinkByTitle(Title, Links, True)
            If Link <> Nothing Then Return Link
            Link = GetLinkByTitle(Title, Links, False)
            If Link <> Nothing Then Return Link
            Link = GetLinkByURL(URL, Links, True)
            If Link <> Nothing Then Return Link
            Link = GetLinkByURL(URL, Links, False)
            Return Link
        Catch Exp As Exception
            LogError(Exp, Nothing, Nothing)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Each item in Links is treated as an HtmlElement. Any other item throws at the loop, and the
    ''' exception is logged, so the function returns Nothing.
    ''' </summary>
    Private Function GetLinkByTitle(ByVal Title As String, ByVal Links As Collection, ByVal FullMatch As Boolean) As String

        Try
            Dim Link As HtmlElement
            Dim OuterText As String
            For Each Link In Links
                OuterText = UCase(Trim(Link.OuterText))
                If FullMatch Then
                    If OuterText = Title Then Return ExtractLink(Link.OuterHtml, True)
                Else
                    ' In prefix mode, an empty title matches the first link, because Left(x, 0) is
                    ' "".
                    If Left(OuterText, Len(Title)) = Title Then Return ExtractLink(Link.OuterHtml, True)
                End If
            Next
        Catch Exp As Exception
            LogError(Exp, Nothing, Nothing)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' URL is expected to be uppercased already. The returned link keeps its original case, and the
    ''' first match in collection order wins.
    ''' </summary>
    Private Function GetLinkByURL(ByVal URL As String, ByVal Links As Collection, ByVal FullMatch As Boolean) As String

        Try
            Dim Link As HtmlElement
            Dim OuterText As String
            For Each Link In Links
                OuterText = ExtractLink(Link.OuterHtml, True)
                If FullMatch Then
                    If UCase(OuterText) = URL Then Return OuterText
                Else
                    If UCase(Left(OuterText, Len(URL))) = URL Then Return OuterText
                End If
            Next
        Catch Exp As Exception
            LogError(Exp, Nothing, Nothing)
        End Try

        Return Nothing

    End Function

#End Region

End Class
