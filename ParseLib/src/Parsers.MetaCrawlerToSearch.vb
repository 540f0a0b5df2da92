' Parses saved search-result pages into ParsedLink entries, working from two inputs: the page's
' plain text split into Lines, and its HtmlElementCollection of elements. Each parser finds result
' blocks either by scanning Lines or by scanning Links and then locating the matching text lines.
' When the shown URL is shortened, it recovers the full one from the matching element's HTML.
' Every stored URL goes through InspectURL, and most also go through GroomURL, before being added
' to ParseResults with True marking an ad. Each parser ends by setting BrowserURL to the next
' page's href, or leaves it at vbNullString when no next link is found. Exceptions are logged and
' swallowed, so whatever was added before the failure stays in ParseResults.
Imports System.Windows.Forms
Partial Public Class Parsers

    ' MetaCrawler Parser
    Public Sub MetaCrawlerParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        Try
            Dim J1 As Short = 0
            Dim I As Short
            Dim J2 As Short = 0
            I = 0
            Dim RankLink As String
            Dim CutPos As Short
            Dim Title As String = ""
            Dim Description As String = ""
            Dim URL As String = ""
            Dim Done As Boolean

            ' Fast Forward to RecordNumber (1)
            Do While I < UBound(Lines) AndAlso InStr(Lines(I), "Search Results ", CompareMethod.Text) = 0 : I += 1 : Loop

            ' Skip to first link
            I += 1
            ' J1 counts only organic results added, so PageSize caps them. The "Result Page:" line
            ' marks the end of the result list.
            While I < UBound(Lines) - 3 And J1 < PageSize
                If InStr(Lines(I), "Result Page:", CompareMethod.Text) <> 0 Then Exit While
                ' Skip To the First Non-Zero Length Line
                Do While I < UBound(Lines) - 1 AndAlso Len(Trim(Lines(I))) = 0 : I += 1 : Loop
                ' Get RankLink Length
                CutPos = HasMetaCrawlerNumberStart(Lines(I))
                ' Skip to the first line which contains Search Link Rank Number
                Do While I < UBound(Lines) - 1 And CutPos = 0 : I += 1 : CutPos = HasMetaCrawlerNumberStart(Lines(I)) : Loop

                If CutPos > 0 Then

                    ' pick the title
                    ' if line is only number of search result then pick the next line 
                    ' for search title.
                    ' if includes search title, pick that one
                    RankLink = Trim(Lines(I))
                    ' A line holding only the rank, such as "7.", is under 5 characters and ends
                    ' in ".". The title is then on the next line, and the description and URL
                    ' lines shift down by one with it.
                    If Len(RankLink) < 5 AndAlso Right(RankLink, 1) = "." AndAlso IsNumeric(Left(RankLink, Len((CDbl(RankLink)) - 1))) Then
                        I += 1
                        Title = Trim(Lines(I))
                    Else
                        ' CutPos is the position of the separator after the rank, so this drops
                        ' the number and separator; "3. Foo" gives 2, keeps the last 4 characters,
                        ' and trims to "Foo".
                        Title = Trim((Microsoft.VisualBasic.Right(Lines(I), Len(Lines(I)) - CutPos)))
                    End If
                    ' Grab URL
                    URL = Lines(I + 2)

                    ' If this is not sponsored by then we have a real URL and not a redirect
                    ' Place it in the parseresults
                    If InStr(URL, "Sponsored by:", CompareMethod.Text) = 0 Then

                        ' Strip URL of rubage
                        Description = Lines(I + 1)
                        CutPos = InStr(URL, " [", CompareMethod.Binary)
                        If CutPos <> 0 Then
                            URL = Left(URL, CutPos - 1)
                        End If
                        ' A "..." marks a shortened URL: the last three characters are removed and
                        ' the full href is looked up among Links by title, ignoring case. J2 is
                        ' not reset per result, so each lookup resumes after the last element
                        ' checked, relying on links appearing in the same order as results. If no
                        ' title matches, the shortened URL is kept and J2 ends at Links.Count, so
                        ' later lookups in this pass find nothing.
                        CutPos = InStr(URL, "...", CompareMethod.Binary)
                        If CutPos <> 0 Then
                            Done = False
                            URL = Left(URL, Len(URL) - 3)
                            While J2 < Links.Count And Not (Done)
                                Dim link As HtmlElement = Links.Item(J2)
                                ' Try to find it in our Links HtmlElementCollection
                                If String.Compare(Title, Trim(link.OuterText), True) = 0 Then
                                    URL = ExtractLink(link.OuterHtml, True)
                                    Done = True
                                End If
                                J2 += 1
                            End While
                        End If

                        ' The False flag marks an organic result, and J1 grows only here.
                        URL = GroomURL(URL)
                        InspectURL("MetaCrawler", URL)
                        ParseResults.Add(New ParsedLink(False, Title, Description, URL, Nothing))
                        J1 += 1
                    End If
                End If

                I += 3

            End While

            ' Let's check for google ads
            J2 = 0
            ' The second pass restarts from the top of Lines but keeps J1, which ads never
            ' increase. Ads are therefore collected only when fewer than PageSize organic results
            ' were found, and the pass then runs until the lines or the "Result Page:" marker end.
            ' J2 is reset so link matching starts again from the first element.
            I = 0

            ' Fast Forward to RecordNumber (1)
            Do While I < UBound(Lines) AndAlso InStr(Lines(I), "Search Results ", CompareMethod.Text) = 0 : I += 1 : Loop

            ' Skip to first link
            I += 1
            While I < UBound(Lines) - 3 And J1 < PageSize
                If InStr(Lines(I), "Result Page:", CompareMethod.Text) <> 0 Then Exit While
                ' Skip To the First Non-Zero Length Line
                Do While I < UBound(Lines) - 1 AndAlso Len(Trim(Lines(I))) = 0 : I += 1 : Loop
                ' Get RankLink Length
                CutPos = HasMetaCrawlerNumberStart(Lines(I))
                ' Skip to the first line which contains Search Link Rank Number
                Do While I < UBound(Lines) - 1 And CutPos = 0 : I += 1 : CutPos = HasMetaCrawlerNumberStart(Lines(I)) : Loop

                If CutPos > 0 Then

                    ' pick the title
                    ' if line is only number of search result then pick the next line 
                    ' for search title.
                    ' if includes search title, pick that one
                    RankLink = Trim(Lines(I))
                    ' Same title rule as the first pass: a bare rank line pushes the title to the
                    ' following line.
                    If Len(RankLink) < 5 AndAlso Right(RankLink, 1) = "." AndAlso IsNumeric(Left(RankLink, Len((CDbl(RankLink)) - 1))) Then
                        I += 1
                        Title = Trim(Lines(I))
                    Else
                        Title = Trim((Microsoft.VisualBasic.Right(Lines(I), Len(Lines(I)) - CutPos)))
                    End If

                    ' Grab URL
                    URL = Lines(I + 2)

                    ' If this is sponsored by then we have an ad result
                    ' Place it in the parseresults
                    If InStr(URL, "Sponsored by:", CompareMethod.Text) <> 0 Then

                        ' Strip URL of rubage
                        Description = Lines(I + 1)
                        ' Drops the first 13 characters, the length of "Sponsored by:", leaving
                        ' the text that follows the label when the line starts with it.
                        URL = Microsoft.VisualBasic.Right(URL, Len(URL) - 13)
                        CutPos = InStr(URL, " [", CompareMethod.Binary)
                        If CutPos <> 0 Then
                            URL = Left(URL, CutPos - 1)
                        End If
                        CutPos = InStr(URL, "...", CompareMethod.Binary)
                        If CutPos <> 0 Then
                            URL = Left(URL, Len(URL) - 3)
                        End If
                        ' Unlike the organic pass, ad titles are always looked up in Links, not
                        ' only for shortened URLs; a match replaces the display URL with the
                        ' element's href.
                        Done = False
                        While J2 < Links.Count And Not (Done)
                            Dim link As HtmlElement = Links.Item(J2)
                            ' Try to find it in our Links HtmlElementCollection
                            If String.Compare(Title, Trim(link.OuterText), True) = 0 Then
                                URL = ExtractLink(link.OuterHtml, True)
                                Done = True
                            End If
                            J2 += 1
                        End While

                        URL = GroomURL(URL)
                        InspectURL("MetaCrawler Ad", URL)
                        ' True marks the entry as an ad; J1 is not increased, so ads never count
                        ' toward PageSize.
                        ParseResults.Add(New ParsedLink(True, Title, Description, URL, Nothing))

                    End If
                End If

                ' Skips the rest of the block, the same as the first pass.
                I += 3

            End While

            ' Let's find a next page link
            BrowserURL = vbNullString
            ' The first element whose text contains "Next >" is used, and its URL is the text
            ' between the first two double quotes in its OuterHtml. For example, '<a
            ' href="/s?p=2&amp;q=x">' gives "/s?p=2&amp;q=x". J1 and J2 are reused here as
            ' character positions.
            Dim Link1 As HtmlElement
            For Each Link1 In Links
                If InStr(Link1.OuterText, "Next >", CompareMethod.Text) <> 0 Then
                    J2 = InStr(Link1.OuterHtml, """", CompareMethod.Text)
                    If J2 <> 0 Then
                        J2 += 1
                        J1 = InStr(J2, Link1.OuterHtml, """", CompareMethod.Text)
                        If J1 > J2 Then
                            BrowserURL = Mid(Link1.OuterHtml, J2, J1 - J2)
                            ' Turns the HTML-escaped "&amp;" in the attribute back into "&".
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    ' Stops at the first "Next >" element even when its quotes were not found,
                    ' leaving BrowserURL as vbNullString.
                    Exit For
                End If
            Next

        Catch ex As Exception
            ' An exception ends parsing; entries already added remain, and BrowserURL keeps
            ' whatever it held at that point.
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ' MetaCrawler helper
    Private Function HasMetaCrawlerNumberStart(ByVal Line As String) As Short
        ' Returns the position of the separator after a leading rank number, provided everything
        ' before it is numeric, and otherwise 0. The separator is the first "." or, only when the
        ' line has no ".", the first space. "12. Title" gives 3 because "12" is numeric, while
        ' "Go. There" gives 0 and the space is never tried because a "." was found.
        Try
            HasMetaCrawlerNumberStart = InStr(Line, ".", CompareMethod.Binary)
            If HasMetaCrawlerNumberStart = 0 Then
                HasMetaCrawlerNumberStart = InStr(Line, " ", CompareMethod.Binary)
            End If
            If HasMetaCrawlerNumberStart > 0 Then
                If IsNumeric(Left(Line, HasMetaCrawlerNumberStart - 1)) Then Return HasMetaCrawlerNumberStart
            End If
            Return 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return 0
        End Try
    End Function

    ' Netscape/Excite Parser
    Public Sub NetscapeParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        ' Scans Links three times. Elements containing "<A class=find" are organic results whose
        ' title is located in Lines to read the description and URL. Elements containing "<A
        ' id=redirLink0" are ads read from their own text. The last scan looks for the "Next"
        ' link. II holds the line where the next title search starts.
        Try
            Dim J1 As Short = 0
            Dim I, II, I3 As Short
            Dim Desc, DisplayURL As String
            Dim LinkName, LineSearch As String
            Dim NeutralHref As String
            Dim Title As String
            I = 1
            II = 1
            I3 = 1

            ' First go for Excite
            For Each link As HtmlElement In Links
                If InStr(link.OuterHtml, "<A class=find", CompareMethod.Text) <> 0 Then
                    If J1 < PageSize Then
                        Title = Trim(link.OuterText)
                        ' Lines are searched from II for one whose trimmed, uppercased text ends
                        ' with the title. After a match, II moves past it, so titles must appear
                        ' in the same order as their elements. An empty title matches the first
                        ' line searched, since Right with length 0 gives "". When no line matches,
                        ' the element adds nothing.
                        For I = II To UBound(Lines) - 3
                            LineSearch = UCase(Trim(Lines(I)))
                            If Len(LineSearch) >= Len(Title) AndAlso Right(LineSearch, Len(Title)) = UCase(Title) Then
                                Desc = Lines(I + 1)
                                DisplayURL = Lines(I + 2)
                                I3 = InStr(DisplayURL, " - ", CompareMethod.Binary)
                                If I3 > 0 Then
                                    DisplayURL = Left(DisplayURL, I3 - 1)
                                End If
                                I3 = InStr(DisplayURL, "...", CompareMethod.Binary)
                                If I3 > 0 Then
                                    DisplayURL = Left(DisplayURL, I3 - 1)
                                    LinkName = ""
                                    NeutralHref = NeutralLink(ExtractLink(link.OuterHtml, True), False)
                                    Dim J4 As Short
                                    J4 = InStr(NeutralHref, DisplayURL, CompareMethod.Text)
                                    If J4 <> 0 Then
                                        Dim J3 As Short
                                        J3 = InStr(J4 + 1, NeutralHref, "&title=", CompareMethod.Text)
                                        If J3 <> 0 Then
                                            LinkName = Mid(NeutralHref, J4, J3 - J4)
                                        End If
                                    End If
                                    If LinkName <> "" Then
                                        DisplayURL = LinkName
                                    Else
                                        DisplayURL = ExtractLink(link.OuterHtml, True)
                                    End If
                                End If
                                II = I + 1
                                DisplayURL = GroomURL(DisplayURL)
                                InspectURL("Netscape", DisplayURL)
                                ParseResults.Add(New ParsedLink(False, Title, Desc, DisplayURL, Nothing))
                                J1 += 1
                                Exit For
                            End If
                        Next
                    End If
                End If
            Next

            ' Next collect search.netscape.com ads from excite
            For Each link As HtmlElement In Links
                ' Ads are read from their element's text, which must split into exactly three
                ' lines: the first gives the title and the second the description. ExtractLink's
                ' result is appended to the search.netscape.com path, is not passed through
                ' GroomURL, and does not count toward PageSize.
                If InStr(link.OuterHtml, "<A id=redirLink0", CompareMethod.Text) <> 0 Then
                    LinkName = Trim(link.OuterText)
                    If InStr(LinkName, vbNewLine) <> 0 Then
                        Dim Splitter() As String
                        Splitter = Split(LinkName, vbNewLine)
                        If UBound(Splitter) = 2 Then
                            LinkName = Trim(Splitter(0))
                            Desc = Trim(Splitter(1))
                            DisplayURL = "http://search.netscape.com/search/" & ExtractLink(link.OuterHtml, True)
                            InspectURL("Netscape Ad", DisplayURL)
                            ParseResults.Add(New ParsedLink(True, LinkName, Desc, DisplayURL, Nothing))
                        End If
                    End If
                End If
            Next

            ' Let's find a next page link
            BrowserURL = vbNullString
            Dim link1 As HtmlElement
            For Each link1 In Links
                ' The first element whose text starts with "Next" is used. The URL is the text
                ' after href=" (6 characters skipped) up to the next quote, prefixed with the same
                ' path, with "amp;" removed as in the MetaCrawler parser.
                If Microsoft.VisualBasic.Left(link1.OuterText, 4) = "Next" Then
                    J1 = InStr(link1.OuterHtml, "href=""", CompareMethod.Text)
                    If J1 <> 0 Then
                        J1 += 6
                        II = InStr(J1, link1.OuterHtml, """", CompareMethod.Text)
                        If II > J1 Then
                            BrowserURL = "http://search.netscape.com/search/" & Mid(link1.OuterHtml, J1, II - J1)
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next
            Debug.WriteLine(BrowserURL)

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' For example, "...?q=a&amp;page=12&amp;s=1" gives "&amp;amp;page=12", and "page=" followed by
    ''' no digit gives "&amp;amp;page=" alone. The search ignores case, so "PAGE=" also matches. An
    ''' exception is logged and also ends in vbNullString.
    ''' </summary>
    Private Function NetscapeNextPageNum(ByVal URL As String) As String
        Dim I As Short
        ' Returns "&amp;page=" followed by the digits after the first "page="; returns Nothing
        ' when the URL has no "page=".
        Dim NextPageNum As String = "&amp;page="
        Try
            I = InStr(URL, "page=", CompareMethod.Text)
            If I <> 0 Then
                I += 5
                While I <= Len(URL) AndAlso IsNumeric(Mid(URL, I, 1))
                    NextPageNum += Mid(URL, I, 1)
                    I += 1
                End While
                Return NextPageNum
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return vbNullString
    End Function

    ' Search.com Parser
    Public Sub SearchParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        ' Makes a single pass over Links. Elements whose HTML contains "<P class=url>" are ads
        ' built from their own text, and anchors pointing to "/click?" are organic results whose
        ' title is located in Lines. LastResultLine holds the line of the last organic match, so
        ' each title search moves forward through the text.
        Try
            Dim J1 As Short = 0
            Dim Title, Desc, Link As String
            Dim LastResultLine As Short

            LastResultLine = 0
            Dim Splitter() As String
            Dim J2, J3, I As Short
            Dim FindIt As String
            Title = ""
            Desc = ""
            Link = ""
            I = 1
            For Each Element As HtmlElement In Links
                ' Each ad takes its link from the element's href, and ads never increase J1.
                If InStr(Element.OuterHtml, "<P class=url>", CompareMethod.Text) <> 0 Then
                    Splitter = Split(Element.OuterText, vbNewLine)
                    ' When the text does not split into exactly two lines, Title and Desc keep
                    ' the values from the previous element.
                    If UBound(Splitter) = 1 Then
                        Title = Trim(Splitter(0))
                        Desc = Trim(Splitter(1))
                    End If
                    Link = ExtractLink(Element.OuterHtml, True)
                    InspectURL("Search Ad", Link)
                    ParseResults.Add(New ParsedLink(True, Title, Desc, Link, Nothing))
                Else

                    If InStr(Element.OuterHtml, "<A href=""/click?", CompareMethod.Text) <> 0 Then

                        Title = Trim(Element.OuterText)
                        I = LastResultLine
                        ' Scans from LastResultLine, ignoring case, for a line that starts with
                        ' the title, or that contains "Web Search Results" immediately followed by
                        ' the title, where the header and first title share a line.
                        While I < UBound(Lines) AndAlso InStr(Lines(I), Title, CompareMethod.Text) <> 1 AndAlso InStr(Lines(I), "Web Search Results" & Title, CompareMethod.Text) = 0 : I += 1 : End While
                        ' When no line matches, nothing is added and LastResultLine stays where it was.
                        If I < UBound(Lines) - 1 Then
                            Desc = Trim(Lines(I + 1))
                            Link = Trim(Lines(I + 2))
                            If InStr(Link, "[ Result from", CompareMethod.Text) <> 0 Then
                                Link = Desc
                                Desc = ""
                                I -= 1
                            End If

                            ' Neutralize Link
                            J2 = InStr(Link, "…", CompareMethod.Binary)
                            If J2 = 0 Then
                                ' One more chance
                                J2 = InStr(Link, " - ", CompareMethod.Binary)
                                If J2 <> 0 Then
                                    Link = Left(Link, J2 - 1)
                                End If
                            Else
                                Link = Left(Link, J2 - 1)
                                FindIt = UnEscape(Element.OuterHtml)
                                J3 = InStr(FindIt, Link, CompareMethod.Binary)
                                If J3 <> 0 Then
                                    J2 = InStr(J3 + 1, FindIt, """", CompareMethod.Text)
                                    If J2 <> 0 Then
                                        Link = Mid(FindIt, J3, J2 - J3)
                                    End If
                                End If
                            End If
                            ' LastResultLine is set after the entry is stored, so the next title
                            ' search starts from this block.
                            Link = GroomURL(Link)
                            InspectURL("Search", Link)
                            ParseResults.Add(New ParsedLink(False, Title, Desc, Link, Nothing))
                            J1 += 1
                            LastResultLine = I
                        End If

                    End If
                End If

                ' Parsing stops after PageSize organic results, or once the last match lies within
                ' three lines of the end of Lines.
                If LastResultLine > UBound(Lines) - 3 Or J1 >= PageSize Then Exit For
            Next

            ' Let's find a next page link
            BrowserURL = vbNullString
            Dim link1 As HtmlElement
            For Each link1 In Links
                ' The first element whose text contains "next »" is used. Its href value, read
                ' after the 6 characters of href=", is prefixed with the site root and has "amp;"
                ' removed.
                If InStr(link1.OuterText, "next »", CompareMethod.Text) <> 0 Then
                    J3 = InStr(link1.OuterHtml, "href=""", CompareMethod.Text)
                    If J3 <> 0 Then
                        J3 += 6
                        J2 = InStr(J3, link1.OuterHtml, """", CompareMethod.Text)
                        If J2 > J3 Then
                            BrowserURL = "http://www.search.com" & Mid(link1.OuterHtml, J3, J2 - J3)
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If

                    End If
                    Exit For
                End If
            Next

        Catch ex As Exception
            ' Logs the exception; entries already added remain in ParseResults.
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Class
