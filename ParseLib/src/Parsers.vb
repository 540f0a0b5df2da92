' Turns a search results page into ParsedLink entries for three search sites, working from the
' page's rendered text split into Lines and its link elements. Each parser finds result blocks by
' marker text in Lines, then searches Links to recover the full href when the shown URL is cut
' short. It runs each URL through GroomURL and adds the entry to ParseResults. It then sets the
' ByRef BrowserURL to the next results page, or to Nothing when there is none. Init and SetLimits
' store settings in fields shared across the partial class, and every method sends exceptions to
' LogError.
Imports System.Windows.Forms

Partial Public Class Parsers

    ''' <summary>
    ''' Yields the fixed string "1.0"; the empty string comes back only if the Try block throws,
    ''' after the exception is logged.
    ''' </summary>
    Public Function CurrentVersion() As String
        Try
            CurrentVersion = "1.0"
        Catch e As Exception
            LogError(e, Nothing, Nothing)
            CurrentVersion = ""
        End Try
    End Function

    ''' <summary>
    ''' Copies the application path and the error display flag into the class fields sAppPath and
    ''' bDisplayErrors. Returns True unless the assignments throw, in which case the exception is
    ''' logged and False is returned.
    ''' </summary>
    Public Function Init(ByVal AppPath As String, ByVal ShowErrors As Boolean) As Boolean
        Try
            sAppPath = AppPath
            bDisplayErrors = ShowErrors

            Return True
        Catch e As Exception
            LogError(e, Nothing, Nothing)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores the total and per-provider result caps in ResultLimitTotal and ResultLimitProvider.
    ''' The parsers below bound their loops by PageSize or by link counts instead of these fields.
    ''' </summary>
    Public Function SetLimits(ByVal TotalLimit As Int16, ByVal ProviderLimit As Int16) As Boolean
        Try
            ResultLimitTotal = TotalLimit
            ResultLimitProvider = ProviderLimit
        Catch e As Exception
            LogError(e, Nothing, Nothing)
        End Try
    End Function

#Region " Alexa Parse "
    ''' <summary>
    ''' Walks Lines for marker lines ("Rank: " or "Site info for "). The line above each marker
    ''' gives the shown URL and the line two above gives the description. The Links are then
    ''' searched for an href that starts with that URL, to get the full address and the title.
    ''' Positions are Int16, so a match beyond 32767 raises an overflow; the Catch logs it and keeps
    ''' the entries already added.
    ''' </summary>
    Public Sub AlexaParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Int16, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        Dim Link As HtmlElement
        Dim NumIncrement As Int16 = 0
        Dim MaxResults As Int16 = 0
        ' The loop increments before reading, so the first line examined is index 6, and LinkStart
        ' - 2 is never below 4.
        Dim LinkStart As Int16 = 5
        Dim Position As Int16
        Dim xPos As Int16
        Dim LinksInDS As Boolean
        Dim Title As String = ""
        Dim ResultText As String = ""
        Dim DisplayURL As String = ""

        Try
            ' A browser URL containing "data/ds/linksin" (any case) marks the alternate page
            ' layout, whose hrefs are matched by " href=" rather than "<A href=".
            LinksInDS = (InStr(BrowserURL, "data/ds/linksin", vbTextCompare) <> 0)
            ' The expected result count is the largest of three counts: links whose whole
            ' OuterHtml equals "Cached", links containing "Rank: ", and links containing "Site
            ' info for ". For example, 10, 8 and 0 give 10, and the loop stops after adding 10
            ' entries.
            MaxResults = Max(CountLinksByText("Cached", Links), CountLinksByText("Rank: ", Links, True, 1))
            MaxResults = Max(MaxResults, CountLinksByText("Site info for ", Links, True, 1))

            ' After the increment, LinkStart is at most UBound(Lines) - 1, so the lookbacks to
            ' LinkStart - 1 and LinkStart - 2 stay in range.
            While LinkStart < UBound(Lines) - 1 And NumIncrement < MaxResults
                LinkStart = LinkStart + 1
                ' "Rank: " lines count only outside the linksin layout; "Site info for " lines
                ' count in both layouts.
                If (Not LinksInDS And InStr(Lines(LinkStart), "Rank: ", vbTextCompare) <> 0) Or _
                        (InStr(Lines(LinkStart), "Site info for ", vbTextCompare) <> 0) Or _
                        (LinksInDS And InStr(Lines(LinkStart), "Site info for ", vbTextCompare) <> 0) Then


                    ' For example, "host/dir/pa... - Cached" first loses " - Cached" and then the
                    ' ellipsis, giving the prefix "host/dir/pa".
                    DisplayURL = Lines(LinkStart - 1).Replace(" - Cached", "")
                    DisplayURL = DisplayURL.Replace("...", "")
                    ResultText = Lines(LinkStart - 2)

                    For Each Link In Links
                        If LinksInDS Then
                            Position = InStr(Link.OuterHtml, " href=""http://" & DisplayURL, vbTextCompare)
                            ' Hrefs in the page source write & as &amp;, so a second try uses the
                            ' escaped form.
                            If Position = 0 Then Position = InStr(Link.OuterHtml, " href=""http://" & ExpandChars(DisplayURL), vbTextCompare)
                        Else
                            Position = InStr(Link.OuterHtml, "<A href=""http://" & DisplayURL, vbTextCompare)
                            If Position = 0 Then Position = InStr(Link.OuterHtml, "<A href=""http://" & ExpandChars(DisplayURL), vbTextCompare)
                        End If

                        If Position <> 0 Then
                            Position = Position + IIf(LinksInDS, 7, 9)
                            Title = Link.OuterText
                            xPos = InStr(Position, Link.OuterHtml, """", vbTextCompare)
                            ' If no closing quote follows, the cut-down shown URL is kept as the
                            ' result's address.
                            If xPos > Position Then
                                DisplayURL = Mid(Link.OuterHtml, Position, xPos - Position)
                            End If
                            Exit For
                        End If
                    Next
                    DisplayURL = GroomURL(DisplayURL)
                    InspectURL("Alexa", DisplayURL)

                    NumIncrement += 1
                    ParseResults.Add(New ParsedLink(False, Title, ResultText, DisplayURL, Nothing))
                End If
            End While

            ' Nothing tells the caller there is no next page; only a link whose HTML contains
            ' "search_more_results" supplies one.
            BrowserURL = Nothing
            For Each Link In Links
                If InStr(Link.OuterHtml, "search_more_results", vbTextCompare) <> 0 Then
                    ' The value taken is whatever lies between the first two double quotes in the
                    ' link's OuterHtml.
                    Position = InStr(Link.OuterHtml, """", vbTextCompare)
                    If Position <> 0 Then
                        Position = Position + 1
                        xPos = InStr(Position, Link.OuterHtml, """", vbTextCompare)
                        If xPos > Position Then
                            BrowserURL = Mid(Link.OuterHtml, Position, xPos - Position)
                            ' Removing "amp;" turns encoded "&amp;" back into "&", e.g.
                            ' "p=2&amp;q=x" becomes "p=2&q=x".
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    ' Only the first matching link is used, even if no quoted value could be cut
                    ' from it.
                    Exit For
                End If
            Next
        Catch e As Exception
            LogError(e, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Counts links whose OuterHtml matches TextTarget. With Contains False, the whole OuterHtml
    ''' must equal the target, case-insensitively through UCase on both sides. With Contains True,
    ''' InStr with text compare finds the target anywhere; At = -1 searches from the start, and any
    ''' other value is the 1-based start position. An exception is logged and the count so far is
    ''' returned.
    ''' </summary>
    Private Function CountLinksByText(ByVal TextTarget As String, ByVal Links As HtmlElementCollection, Optional ByVal Contains As Boolean = False, Optional ByVal At As Int16 = -1) As Int16
        Dim Link As HtmlElement
        Dim Result As Int16 = 0

        Try
            TextTarget = UCase(TextTarget)
            For Each Link In Links
                If Contains Then
                    If At = -1 Then
                        If InStr(Link.OuterHtml, TextTarget, vbTextCompare) <> 0 Then Result = Result + 1
                    Else
                        If InStr(At, Link.OuterHtml, TextTarget, vbTextCompare) <> 0 Then Result = Result + 1
                    End If
                Else
                    If UCase(Link.OuterHtml) = TextTarget Then Result = Result + 1
                End If
            Next
        Catch e As Exception
            LogError(e, Nothing, Nothing)
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' Encodes each "&amp;" as "&amp;amp;", e.g. "a?x=1&amp;y=2" becomes "a?x=1&amp;amp;y=2". A
    ''' Nothing URL throws on Replace, so it is logged and Nothing is returned.
    ''' </summary>
    Private Function ExpandChars(ByVal URL As String) As String
        Try
            Return URL.Replace("&", "&amp;")
        Catch e As Exception
            LogError(e, Nothing, Nothing)
            Return Nothing
        End Try

    End Function
#End Region

#Region " AltaVista Parse "
    ''' <summary>
    ''' The page is read as up to three sections of blank-line-separated blocks: an optional
    ''' sponsored section before the "AltaVista found " line, the regular results after it, and an
    ''' optional sponsored section after those. Each block is a title line, a description line and a
    ''' URL line. Entries from the sponsored sections are added with the first ParsedLink argument
    ''' True.
    ''' </summary>
    Public Sub AltaVistaParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Int16, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        Dim Link As HtmlElement
        Dim Position As Int16
        Dim xPos As Int16
        Dim NumIncrement As Int16 = 0
        Dim ResultsStart As Int16 = 6
        Dim Title As String = ""
        Dim Description As String = ""
        Dim DisplayURL As String = ""
        Dim HitPos As Int16, HrefPos As Int16
        Dim MatchingLink As String
        Dim HrefEnd As Int16

        Try
            ' Stops at the first line that opens either the top sponsored section or the regular
            ' results, or at UBound(Lines) - 1.
            While ResultsStart < UBound(Lines) - 1 AndAlso InStr(Lines(ResultsStart), "Sponsored Matches", vbTextCompare) = 0 AndAlso InStr(Lines(ResultsStart), "AltaVista found ", vbTextCompare) = 0
                ResultsStart = ResultsStart + 1
            End While

            If InStr(Lines(ResultsStart), "Sponsored Matches", vbTextCompare) <> 0 Then
                ResultsStart = ResultsStart + 1

                ' Each pass reads one block, then skips its remaining non-blank lines and the
                ' blank lines after it, so ResultsStart lands on the next block's title.
                While ResultsStart < UBound(Lines) - 1 AndAlso InStr(Lines(ResultsStart), "AltaVista found ", vbTextCompare) = 0
                    ' A repeated section header inside the sponsored run is stepped over so it is
                    ' not read as a title.
                    If InStr(Lines(ResultsStart), "Sponsored Matches", vbTextCompare) <> 0 Then
                        ResultsStart = ResultsStart + 1
                    End If
                    Title = Lines(ResultsStart)
                    Description = Lines(ResultsStart + 1)
                    DisplayURL = GroomURL(Lines(ResultsStart + 2))
                    ParseResults.Add(New ParsedLink(True, Title, Description, DisplayURL, Nothing))
                    While ResultsStart < UBound(Lines) - 1 AndAlso Len(Trim(Lines(ResultsStart))) > 0
                        ResultsStart = ResultsStart + 1
                    End While
                    While ResultsStart < UBound(Lines) - 1 AndAlso Len(Trim(Lines(ResultsStart))) = 0
                        ResultsStart = ResultsStart + 1
                    End While
                End While
            End If
            While ResultsStart < UBound(Lines) - 1 AndAlso InStr(Lines(ResultsStart), "AltaVista found ", vbTextCompare) = 0
                ResultsStart = ResultsStart + 1
            End While
            ' Moves past the "AltaVista found " line, so the regular results start on the
            ' following line.
            ResultsStart = ResultsStart + 1

            ' The UBound(Lines) - 3 bound keeps the reads at ResultsStart + 2, and + 3 after a
            ' "File type:" shift, inside the array; PageSize caps the number of regular results.
            While ResultsStart < UBound(Lines) - 3 AndAlso NumIncrement < PageSize
                While ResultsStart < UBound(Lines) - 1 And Len(Trim(Lines(ResultsStart))) = 0
                    ResultsStart = ResultsStart + 1
                End While
                Title = Lines(ResultsStart)
                Description = Lines(ResultsStart + 1)
                ' A "File type:" line sits between title and description, so everything below it
                ' shifts down one line. For example, Title / "File type: PDF" / description / URL.
                If Left(Lines(ResultsStart + 1), 10) = "File type:" Then
                    ResultsStart = ResultsStart + 1
                    Description = Lines(ResultsStart + 1)
                End If
                ' When "More pages from" is two lines below the title, stepping back one makes the
                ' URL read come from the line directly under the title.
                If InStr(Lines(ResultsStart + 2), "More pages from", vbTextCompare) = 1 Then
                    ResultsStart = ResultsStart - 1
                End If
                DisplayURL = Lines(ResultsStart + 2)
                HitPos = InStr(DisplayURL, "...", vbBinaryCompare)
                If HitPos <> 0 Then
                    DisplayURL = Left(DisplayURL, HitPos - 1)
                    For Each Link In Links
                        If String.Compare(Title, Link.OuterText, True) = 0 Then
                            MatchingLink = Link.OuterHtml
                            HrefPos = InStr(MatchingLink, DisplayURL, vbTextCompare)
                            If HrefPos <> 0 Then
                                HrefEnd = InStr(HrefPos + 1, MatchingLink, """", vbTextCompare)
                                If HrefEnd <> 0 Then DisplayURL = Mid(MatchingLink, HrefPos, HrefEnd - HrefPos)
                            End If
                            ' Only the first link with a matching title is tried, even if the
                            ' prefix is not found in it.
                            Exit For
                        End If
                    Next
                End If

                ' Skips the rest of the block's non-blank lines so the next pass starts at a blank
                ' line or the next title.
                ResultsStart = ResultsStart + 2
                While ResultsStart < UBound(Lines) - 1 AndAlso Len(Trim(Lines(ResultsStart))) > 0
                    ResultsStart = ResultsStart + 1
                End While

                ParseResults.Add(New ParsedLink(False, Title, Description, DisplayURL, Nothing))
                NumIncrement += 1
            End While

            While ResultsStart < UBound(Lines) - 3 AndAlso InStr(Lines(ResultsStart), "Sponsored Matches", vbTextCompare) = 0
                ResultsStart = ResultsStart + 1
            End While
            If InStr(Lines(ResultsStart), "Sponsored Matches", vbTextCompare) <> 0 Then
                ResultsStart = ResultsStart + 1
                While ResultsStart < UBound(Lines) - 1 AndAlso InStr(Lines(ResultsStart), "AltaVista found ", vbTextCompare) = 0
                    ' Any of these footer lines ends the bottom sponsored section before it
                    ' reaches another results header.
                    If InStr(Lines(ResultsStart), "Extend Your Search", vbTextCompare) <> 0 Or InStr(Lines(ResultsStart), "Comparison shop for", vbTextCompare) <> 0 Or InStr(Lines(ResultsStart), "Result Pages:", vbTextCompare) <> 0 Or InStr(Lines(ResultsStart), "Another great way to search", vbTextCompare) <> 0 Then
                        Exit While
                    End If
                    If InStr(Lines(ResultsStart), "Sponsored Matches", vbTextCompare) <> 0 Then
                        ResultsStart = ResultsStart + 1
                    End If
                    Title = Lines(ResultsStart)
                    Description = Lines(ResultsStart + 1)
                    DisplayURL = GroomURL(Lines(ResultsStart + 2))
                    InspectURL("AltaVista Ad", DisplayURL)
                    ParseResults.Add(New ParsedLink(True, Title, Description, DisplayURL, Nothing))
                    While ResultsStart < UBound(Lines) - 1 AndAlso Len(Trim(Lines(ResultsStart))) > 0
                        ResultsStart = ResultsStart + 1
                    End While
                    While ResultsStart < UBound(Lines) - 1 AndAlso Len(Trim(Lines(ResultsStart))) = 0
                        ResultsStart = ResultsStart + 1
                    End While
                End While
            End If

            ' The next-page address is the first quoted value in the first link whose text
            ' contains "Next >>", with "amp;" removed as in the Alexa parser.
            BrowserURL = Nothing
            For Each Link In Links
                If InStr(Link.OuterText, "Next >>", vbTextCompare) <> 0 Then
                    Position = InStr(Link.OuterHtml, """", vbTextCompare)
                    If Position <> 0 Then
                        Position = Position + 1
                        xPos = InStr(Position, Link.OuterHtml, """", vbTextCompare)
                        If xPos > Position Then
                            BrowserURL = Mid(Link.OuterHtml, Position, xPos - Position)
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next
        Catch e As Exception
            LogError(e, Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region " AOL Parse "
    ''' <summary>
    ''' Result title anchors are links whose HTML contains "&lt;A class=find". For each one, Lines
    ''' is searched for a line that ends with the trimmed title, ignoring case. The line after it is
    ''' the description and the line after that is the shown URL. LineHit starts each search after
    ''' the previous hit, so repeated titles map to successive lines in page order. Titles with no
    ''' matching line are skipped and do not count toward PageSize.
    ''' </summary>
    Public Sub AOLParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Int16, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        Dim sArray() As String
        Dim sLine As String
        Dim Link As HtmlElement
        Dim NumIncrement As Int16 = 0
        Dim LineIndex As Int16 = 1
        Dim LineHit As Int16 = 1
        Dim HitPos As Int16 = 1
        Dim Title As String
        Dim LineCompare As String
        Dim DisplayURL As String, sHREF As String
        Dim HrefPos As Int16, HrefEnd As Int16, NeutralHref As String

        Try
            For Each Link In Links
                If InStr(Link.OuterHtml, "<A class=find", vbTextCompare) <> 0 Then
                    If NumIncrement < PageSize Then
                        Title = Trim(Link.OuterText)
                        ' The upper bound UBound(Lines) - 3 keeps the reads at LineIndex + 2 in
                        ' range.
                        For LineIndex = LineHit To UBound(Lines) - 3
                            LineCompare = UCase(Trim(Lines(LineIndex)))
                            ' The length check keeps Right from being asked for more characters
                            ' than the line holds.
                            If Len(LineCompare) >= Len(Title) Then
                                If Right(LineCompare, Len(Title)) = UCase(Title) Then
                                    sLine = Lines(LineIndex + 1)
                                    DisplayURL = Lines(LineIndex + 2)
                                    ' Text after " - " is dropped first and then anything from
                                    ' "..." on. For example, "host/dir/pa... - 12k" leaves the
                                    ' prefix "host/dir/pa".
                                    HitPos = InStr(DisplayURL, " - ", vbBinaryCompare)
                                    If HitPos > 0 Then DisplayURL = Left(DisplayURL, HitPos - 1)
                                    HitPos = InStr(DisplayURL, "...", vbBinaryCompare)
                                    If HitPos > 0 Then
                                        DisplayURL = Left(DisplayURL, HitPos - 1)
                                        sHREF = ""
                                        ' For a cut-short URL, the full address is the slice of
                                        ' the processed link href from the shown prefix up to
                                        ' "&title=". If either is not found, the whole ExtractLink
                                        ' result is used instead.
                                        NeutralHref = NeutralLink(ExtractLink(Link.OuterHtml, True), False)
                                        HrefPos = InStr(NeutralHref, DisplayURL, vbTextCompare)
                                        If HrefPos <> 0 Then
                                            HrefEnd = InStr(HrefPos + 1, NeutralHref, "&title=", vbTextCompare)
                                            If HrefEnd <> 0 Then sHREF = Mid(NeutralHref, HrefPos, HrefEnd - HrefPos)
                                        End If
                                        If sHREF <> "" Then
                                            DisplayURL = sHREF
                                        Else
                                            DisplayURL = ExtractLink(Link.OuterHtml, True)
                                        End If
                                    End If
                                    ' The next title search begins on the line after this match.
                                    LineHit = LineIndex + 1
                                    DisplayURL = GroomURL(DisplayURL)
                                    InspectURL("AOL", DisplayURL)
                                    ParseResults.Add(New ParsedLink(False, Title, sLine, DisplayURL, Nothing))
                                    NumIncrement += 1
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            Next

            ' Sponsored entries are anchors with id redirLink0 whose text splits on CRLF into
            ' exactly three parts. The first part becomes the title and the second the
            ' description. The href is appended to the fixed AOL search base address.
            For Each Link In Links
                If InStr(Link.OuterHtml, "<A id=redirLink0", vbTextCompare) <> 0 Then
                    Title = Trim(Link.OuterText)
                    If InStr(Title, vbCrLf, vbBinaryCompare) <> 0 Then
                        sArray = Split(Title, vbCrLf, , vbBinaryCompare)
                        If UBound(sArray) = 2 Then
                            Title = Trim(sArray(0))
                            sLine = Trim(sArray(1))
                            DisplayURL = "http://search.aol.com/aol/" & ExtractLink(Link.OuterHtml, True)
                            InspectURL("Netscape Ad", DisplayURL)
                            ParseResults.Add(New ParsedLink(True, Title, sLine, DisplayURL, Nothing))
                        End If
                    End If
                End If
            Next

            ' The next page comes from the first link whose text begins with "Next". Its href
            ' value, read from just past 'href="' (6 characters) up to the closing quote, is
            ' appended to the same base address with "amp;" removed. For example,
            ' "search?q=x&amp;page=2" becomes "search?q=x&page=2" after the base.
            BrowserURL = Nothing
            For Each Link In Links
                If Left(Link.OuterText, 4) = "Next" Then
                    HrefPos = InStr(Link.OuterHtml, "href=""", vbTextCompare)
                    If HrefPos <> 0 Then
                        HrefPos = HrefPos + 6
                        HrefEnd = InStr(HrefPos, Link.OuterHtml, """", vbTextCompare)
                        If HrefEnd > HrefPos Then BrowserURL = "http://search.aol.com/aol/" & Mid(Link.OuterHtml, HrefPos, HrefEnd - HrefPos) : BrowserURL = BrowserURL.Replace("amp;", "")
                    End If
                    Exit For
                End If
            Next
        Catch e As Exception
            LogError(e, Nothing, Nothing)
        End Try
    End Sub
#End Region

End Class
