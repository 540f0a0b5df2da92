' Turns a rendered search results page into ParsedLink entries for four search engines. Each
' parser receives the page twice: as plain text Lines and as the HtmlElementCollection of its
' anchors. It builds a title, description and display URL for each result. Display URLs go through
' GroomURL, and through InspectURL for organic results and Clusty ads. Entries are appended to the
' caller's ParseResults until PageSize organic results are counted. BrowserURL is then set from
' the first next-page anchor's href, or left Nothing, and exceptions go to LogError, so a partial
' list can come back.
Imports System.Windows.Forms

Partial Public Class Parsers

    Public Sub AskParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, _
          ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)

        Dim Desc As String
        Dim NoNextPage As Boolean
        Dim C As HtmlElement
        Dim LineNo As Short
        ' Y counts only the organic class=L4 results; entries from class=nu anchors are added with
        ' the True flag and do not count toward PageSize, though they are collected only while Y
        ' is below it.
        Dim Y As Short = 0
        Dim Title As String
        Dim ParsedSegments() As String
        Dim TrimmedURL As String

        Desc = ""
        NoNextPage = True

        Try

            For Each C In Links
                If Y < PageSize Then
                    ' Entries from these anchors take their title, description and URL from the
                    ' anchor text itself, split on line breaks. For example "Foo" CrLf "Bar" CrLf
                    ' "foo.com" gives Title Foo, Desc Bar and URL foo.com. Text with no line break
                    ' becomes a title with empty Desc and URL.
                    If InStr(C.OuterHtml, "<A class=nu", CompareMethod.Text) <> 0 Then
                        Title = C.OuterText
                        Desc = ""
                        TrimmedURL = ""
                        If InStr(Title, vbCrLf) <> 0 Then
                            ParsedSegments = Split(Title, vbCrLf)
                            Title = Trim(ParsedSegments(0))
                            If UBound(ParsedSegments) > 0 Then Desc = Trim(ParsedSegments(1))
                            If UBound(ParsedSegments) > 1 Then TrimmedURL = Trim(ParsedSegments(2))
                        End If
                        ParseResults.Add(New ParsedLink(True, Title, Desc, TrimmedURL, Nothing))
                        ' Skips the class=L4 test so one anchor cannot produce two entries.
                        Continue For
                    End If
                    If InStr(C.OuterHtml, "<A class=L4", CompareMethod.Text) <> 0 Then
                        Title = C.OuterText
                        TrimmedURL = GetAskURL(C.OuterHtml)
                        TrimmedURL = GroomURL(TrimmedURL)
                        InspectURL("Ask", TrimmedURL)
                        ' FindAskLinkLine returns the index of the first text line containing the
                        ' URL. The description is taken from the line just above it. A return of 0
                        ' or -1 leaves Desc empty, so a match on the very first line is treated
                        ' like no match.
                        LineNo = FindAskLinkLine(TrimmedURL, Lines)
                        Desc = ""
                        If LineNo > 0 Then
                            Desc = Lines(LineNo - 1)
                        End If
                        ParseResults.Add(New ParsedLink(False, Title, Desc, TrimmedURL, Nothing))
                        Y += 1
                    End If
                End If
            Next

            ' Reset first so the caller sees Nothing when the page has no usable next link.
            BrowserURL = Nothing
            For Each C In Links
                If InStr(C.OuterText, "Next »", CompareMethod.Text) <> 0 Then
                    ' Z + 6 skips the six characters of href=" to land on the first character of
                    ' the link. For href=" found at position 10, the value starts at 16, and Mid
                    ' copies up to the next quote.
                    Dim Z As Short = InStr(C.OuterHtml, "href=""", CompareMethod.Text)
                    If Z <> 0 Then
                        Z = Z + 6
                        Dim Y2 As Short = InStr(Z, C.OuterHtml, """", CompareMethod.Text)
                        If Y2 > Z Then
                            NoNextPage = False
                            BrowserURL = Mid(C.OuterHtml, Z, Y2 - Z)
                            ' Relative hrefs are made absolute by prefixing the Ask web search
                            ' address.
                            If InStr(BrowserURL, "http://www.ask.com/web", CompareMethod.Text) = 0 Then
                                BrowserURL = "http://www.ask.com/web" & BrowserURL
                            End If
                            ' Turns the HTML-escaped "&amp;" separators back into plain "&".
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    ' Only the first "Next »" anchor is considered, even when it has no href.
                    Exit For
                End If
            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the href value of an anchor's HTML, or Nothing when there is no href or the value is
    ''' not closed by a quote immediately followed by "&gt;".
    ''' </summary>
    Private Function GetAskURL(ByVal OuterText As String) As String

        Try
            Dim X As Short = InStr(OuterText, "href=""", CompareMethod.Text)
            If X <> 0 Then
                X = X + 6
                Dim Y As Short = InStr(X, OuterText, """>", CompareMethod.Text)
                If Y > X Then
                    GetAskURL = Mid(OuterText, X, Y - X)
                    Exit Function
                End If
            End If
            GetAskURL = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            GetAskURL = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Case-insensitive search for the first line containing the URL. Returns its index, or -1 when
    ''' none matches. If an exception is logged, the unset function result is 0, which AskParser
    ''' also treats as not found.
    ''' </summary>
    Private Function FindAskLinkLine(ByVal TrimmedURL As String, ByVal Lines() As String) As Short

        Try
            Dim L1 As Short = LBound(Lines), L2 As Short = UBound(Lines)
            For X As Short = L1 To L2
                If InStr(Lines(X), TrimmedURL, CompareMethod.Text) <> 0 Then Return X
            Next X
            FindAskLinkLine = -1
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Function

    Public Sub ClustyParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, _
        ByVal Lines() As String, ByVal Links As HtmlElementCollection)

        'Handling the parsing is easier here, because the base Clusty search result always contains
        '"Search Results" and link is terminated with "[Cache]"
        Dim C As HtmlElement
        Dim Y As Short = 0, CurLineNo As Short = 0
        Dim Title As String = "", Desc As String = "", DisplayURL As String = "", _
              AttributesStart, Z, W As Short

        Try

            ' Advances to the line holding "Search Results"; the increment after the loop puts
            ' CurLineNo on the first result title. If the marker is never found, the cursor stops
            ' near the end and the result loop does not run.
            Do While CurLineNo < UBound(Lines) - 1 AndAlso InStr(Lines(CurLineNo), "Search Results", CompareMethod.Text) = 0
                CurLineNo += 1
            Loop
            CurLineNo += 1

            ' Each result is read as Title, Desc, then one or more lines up to the display URL
            ' line. The `- 1` bound keeps CurLineNo + 1 inside the array, and `+ 2` lines are read
            ' below.
            Do While CurLineNo < UBound(Lines) - 1 And Y < PageSize
                Title = Lines(CurLineNo) : Desc = Lines(CurLineNo + 1)
                ' A result with no description has its URL straight after the title. Stepping
                ' CurLineNo back by one makes CurLineNo + 2 point at that URL line. For example
                ' Title at i and URL at i + 1 gives CurLineNo = i - 1 and DisplayURL = Lines(i +
                ' 1).
                If (InStr(Lines(CurLineNo + 1), "http", CompareMethod.Text) = 1 OrElse InStr(Lines(CurLineNo + 1), "www.", CompareMethod.Text) = 1) AndAlso _
                    (Not (InStr(Lines(CurLineNo + 2), "http", CompareMethod.Text) = 1 OrElse InStr(Lines(CurLineNo + 2), "www.", CompareMethod.Text) = 1)) Then CurLineNo -= 1 : Desc = ""
                DisplayURL = Lines(CurLineNo + 2)

                'Roll up multiple line Desc
                Do While Not HasURL(DisplayURL, "[Cache]") And CurLineNo < UBound(Lines) - 3
                    ' Each pass appends the current line to Desc and moves one line down, until
                    ' HasURL finds the "[Cache]" marker or the text runs out.
                    Desc = Desc & " " & DisplayURL : DisplayURL = Lines(CurLineNo + 3) : CurLineNo += 1
                Loop

                ' A display URL with "..." is truncated, so the full address is taken from the
                ' anchor whose text equals the title. Without "...", everything from " - " on is
                ' cut off.
                Z = InStr(DisplayURL, "...")
                If Z = 0 Then
                    Z = InStr(DisplayURL, " - ")
                    If Z <> 0 Then DisplayURL = Left(DisplayURL, Z - 1)
                Else
                    For Each C In Links
                        If String.Compare(Title, C.OuterText, True) = 0 Then
                            DisplayURL = GetStdURL(C.OuterHtml, Nothing)
                            Exit For
                        End If
                    Next
                End If
                DisplayURL = GroomURL(DisplayURL)
                InspectURL("Clusty", DisplayURL)

                Y += 1
                ParseResults.Add(New ParsedLink(False, Title, Desc, DisplayURL, Nothing))

                ' Moves from this result's title to the next one, counting from the possibly
                ' adjusted CurLineNo.
                CurLineNo = CurLineNo + 3
            Loop

            'Parse ad entries
            For Each C In Links
                If InStr(C.OuterHtml, "<A class=sponsored", CompareMethod.Text) <> 0 Then
                    Dim AdLines() As String = Split(C.OuterText, vbCrLf)
                    ' Only sponsored anchors whose text splits into exactly two lines are used: a
                    ' title line, then "description - url".
                    If UBound(AdLines) = 1 Then
                        Title = Trim(AdLines(0)) : Desc = Trim(AdLines(1))
                        AttributesStart = InStr(Desc, " - ")
                        If AttributesStart <> 0 Then
                            Debug.WriteLine("Extracting ad from:" & vbCrLf & AdLines(0) & vbCrLf & AdLines(1))
                            ' Takes everything after " - " as the URL. For "Cheap widgets -
                            ' widgets.com" (length 27, separator at 14), Right keeps 27 - 14 - 2 =
                            ' 11 characters, "widgets.com", and Left keeps the first 13, "Cheap
                            ' widgets".
                            DisplayURL = Right(Desc, Len(Desc) - AttributesStart - 2)
                            DisplayURL = GroomURL(DisplayURL)
                            InspectURL("Clusty Ad", DisplayURL)
                            Desc = Left(Desc, AttributesStart - 1)
                            ParseResults.Add(New ParsedLink(True, Title, Desc, DisplayURL, Nothing))
                            Debug.WriteLine(Title)
                            Debug.WriteLine(Desc)
                            Debug.WriteLine(DisplayURL & vbCrLf)
                        End If
                    End If
                End If
            Next

            BrowserURL = Nothing
            For Each C In Links
                If InStr(C.OuterText, "Next »", CompareMethod.Text) <> 0 Then
                    Z = InStr(C.OuterHtml, "href=""", CompareMethod.Text)
                    If Z <> 0 Then
                        Z = Z + 6
                        W = InStr(Z, C.OuterHtml, """", CompareMethod.Text)
                        If W > Z Then
                            ' The Clusty host is always prefixed, so the href is expected to be
                            ' relative.
                            BrowserURL = "http://clusty.com" & Mid(C.OuterHtml, Z, W - Z)
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Public Sub EntireWebParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, _
      ByVal Lines() As String, ByVal Links As HtmlElementCollection)

        Dim C As HtmlElement, CurLineNo As Short = 0
        Dim Title As String = "", Desc As String = "", DisplayURL As String = ""
        Dim Y As Short = 0
        Dim LineNo As Short = 1
        Dim Z As Short

        Try

            ' Skips to the line after the "Searched for " header; the next loop then passes any
            ' blank lines.
            Do While CurLineNo < UBound(Lines) AndAlso InStr(Lines(CurLineNo), "Searched for ", CompareMethod.Text) = 0 : CurLineNo += 1 : Loop
            CurLineNo += 1

            Do While CurLineNo < UBound(Lines) - 1 AndAlso Len(Trim(Lines(CurLineNo))) = 0 : CurLineNo += 1 : Loop
            ' When the page shows a notice starting "Some of the words you've entered", its
            ' paragraph and the blank lines after it are skipped, so it is not read as a result.
            If CurLineNo < UBound(Lines) - 1 AndAlso InStr(Lines(CurLineNo), "Some of the words you've entered") <> 0 Then
                Do While CurLineNo < UBound(Lines) - 1 AndAlso Len(Trim(Lines(CurLineNo))) > 0 : CurLineNo += 1 : Loop
                Do While CurLineNo < UBound(Lines) - 1 AndAlso Len(Trim(Lines(CurLineNo))) = 0 : CurLineNo += 1 : Loop
            End If

            ' LineNo starts at 1 so the first pass runs. After that it holds the index of the
            ' current result's "Last crawled on:" line, and 0 ends the loop.
            Do While CurLineNo < UBound(Lines) - 3 And LineNo > 0 And Y < PageSize
                LineNo = NextEntireWebLinkSectionStart(Lines, CurLineNo)
                If LineNo = 0 Then Exit Do
                Title = Trim(Lines(CurLineNo))
                CurLineNo += 1
                Do While CurLineNo < LineNo - 1 AndAlso Len(Trim(Lines(CurLineNo))) = 0 : CurLineNo += 1 : Loop
                ' Desc and a URL line are read only if at least two lines lie between the title
                ' and the "Last crawled on:" line. Otherwise the result is skipped without
                ' counting.
                If CurLineNo < LineNo - 1 Then
                    Desc = Trim(Lines(CurLineNo))
                    DisplayURL = Lines(CurLineNo + 1)
                    ' An empty URL line compares equal to Nothing in VB, so the description line
                    ' is used as the URL instead.
                    If DisplayURL = Nothing Then DisplayURL = Desc
                    Z = InStr(DisplayURL, "  -  [", CompareMethod.Text)
                    If Z <> 0 Then DisplayURL = Left(DisplayURL, Z - 1)
                    DisplayURL = GroomURL(DisplayURL)
                    If Left(DisplayURL, 4) <> "www." Then
                        For Each C In Links
                            If InStr(C.OuterHtml, DisplayURL, CompareMethod.Text) <> 0 Then
                                If InStr(C.OuterHtml, "www." & DisplayURL, CompareMethod.Text) <> 0 Then DisplayURL = "www." & DisplayURL
                                DisplayURL = GroomURL(DisplayURL)
                                Exit For
                            End If
                        Next
                    End If
                    InspectURL("EntireWeb", DisplayURL)
                    Y += 1
                    ParseResults.Add(New ParsedLink(False, Title, Desc, DisplayURL, Nothing))
                End If
                ' Continues after the "Last crawled on:" line, skips the rest of that block and
                ' the blank lines after it, and lands on the next title.
                CurLineNo = LineNo + 1
                Do While CurLineNo < UBound(Lines) - 1 AndAlso Len(Trim(Lines(CurLineNo))) > 0 : CurLineNo += 1 : Loop
                Do While CurLineNo < UBound(Lines) - 1 AndAlso Len(Trim(Lines(CurLineNo))) = 0 : CurLineNo += 1 : Loop
            Loop

            'Parse ad entries
            For Each C In Links
                Z = InStr(C.OuterHtml, "http://sa.entireweb.com/saredir?", CompareMethod.Text)
                If Z <> 0 Then
                    Title = Trim(C.OuterText) : DisplayURL = Nothing
                    ' The ad's text line is found by a case-insensitive match on the anchor text;
                    ' the two lines below it are taken as description and URL. The bounds keep I +
                    ' 2 inside the array.
                    For I As Short = 4 To UBound(Lines) - 4
                        If UCase(Trim(Lines(I))) = UCase(Title) Then
                            Desc = Trim(Lines(I + 1)) : DisplayURL = Trim(Lines(I + 2))
                            Exit For
                        End If
                    Next I
                    If DisplayURL <> Nothing Then
                        ' Ads whose display URL is truncated are dropped, and every hyphen is
                        ' stripped from the rest.
                        If InStr(DisplayURL, "...", CompareMethod.Text) = 0 Then
                            DisplayURL = DisplayURL.Replace("-", "")
                            ParseResults.Add(New ParsedLink(True, Title, Desc, DisplayURL, Nothing))
                        End If
                    End If
                End If
            Next

            BrowserURL = Nothing
            For Each C In Links
                If InStr(C.OuterHtml, "button_arrow_right", CompareMethod.Text) <> 0 Then
                    Z = InStr(C.OuterHtml, "href=""", CompareMethod.Text)
                    If Z <> 0 Then
                        Z = Z + 6
                        ' LineNo is reused here as the position of the closing quote of the href.
                        LineNo = InStr(Z, C.OuterHtml, """", CompareMethod.Text)
                        If LineNo > Z Then
                            BrowserURL = Mid(C.OuterHtml, Z, LineNo - Z)
                            If InStr(BrowserURL, "http://www.entireweb.com", CompareMethod.Text) = 0 Then
                                BrowserURL = "http://www.entireweb.com" & BrowserURL
                            End If
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Scans from the line after CurLine up to UBound - 2 for "Last crawled on:". 0 cannot be a
    ''' real match because the scan starts at CurLine + 1, so 0 marks that no result is left.
    ''' </summary>
    Private Function NextEntireWebLinkSectionStart(ByVal Lines() As String, ByVal CurLine As Short) As Short

        'Returns 0 if no more title lines
        'Else returns line no
        Dim X As Short = CurLine + 1
        Try
            Do While X < UBound(Lines) - 1
                If InStr(Lines(X), "Last crawled on:", CompareMethod.Text) <> 0 Then Return X
                X += 1
            Loop
            NextEntireWebLinkSectionStart = 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            NextEntireWebLinkSectionStart = 0
        End Try

    End Function

    Public Sub ExaleadParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, _
         ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)

        Dim DescFound As Boolean, FirstOrganicLink As Short = 0, ResultCount As Short = 0
        Dim Desc As String = "", C As HtmlElement, LineNo As Short = 6
        Dim NextStart, NextEnd As Short
        Dim Title As String, DisplayURL As String, QueryText As String

        Try

            'Find first "See your ad..." line
            For X As Short = 0 To Links.Count - 1
                C = Links(X)
                With C
                    If InStr(.OuterText, "See your ad", CompareMethod.Text) <> 0 OrElse InStr(.OuterText, "your ad here", CompareMethod.Text) <> 0 OrElse _
                          InStr(.OuterHtml, "See your ad", CompareMethod.Text) <> 0 OrElse InStr(.OuterHtml, "your ad here", CompareMethod.Text) <> 0 Then
                        FirstOrganicLink = X + 1 : Exit For
                    End If
                End With
            Next

            For X As Short = FirstOrganicLink To Links.Count - 1
                If ResultCount >= PageSize Then Exit For
                C = Links(X)
                If ResultCount < PageSize Then
                    ' A th.exalead.com anchor that is not a sponsored link is treated as the first
                    ' of a pair. The anchor after it supplies the title and the target URL.
                    If InStr(C.OuterHtml, "th.exalead.com", CompareMethod.Text) <> 0 And InStr(C.OuterHtml, "'sponsoredLink'", CompareMethod.Text) = 0 Then
                        If X < Links.Count - 1 Then
                            'Extract the display title
                            QueryText = fValue(Links(X).OuterHtml)
                            ' Changing the loop variable makes the title anchor be skipped by the
                            ' next iteration.
                            X += 1
                            Title = Links(X).OuterText
                            DescFound = False : LineNo = 6 : Desc = ""
                            ' Text lines are searched from index 6 for one containing this
                            ' result's fValue text, where fValue of the following line is Nothing.
                            ' The line after the match becomes Desc, and Desc stays empty when
                            ' none matches.
                            Do While LineNo < UBound(Lines) - 1 And Not DescFound
                                If InStr(Lines(LineNo), QueryText) <> 0 And fValue(Lines(LineNo + 1)) = Nothing Then
                                    DescFound = True
                                    LineNo += 1
                                    Desc = Lines(LineNo)
                                End If
                                LineNo += 1
                            Loop
                            DisplayURL = GetExaleadURL(Links(X).OuterHtml)
                            DisplayURL = GroomURL(DisplayURL)
                            InspectURL("Exalead", DisplayURL)

                            ParseResults.Add(New ParsedLink(False, Title, Desc, DisplayURL, Nothing))
                            ResultCount += 1
                        End If
                    End If
                End If
            Next

            BrowserURL = Nothing
            For Each C In Links
                ' The first anchor whose text contains "Next" anywhere, in any case, is used. Its
                ' href is taken as relative to the Exalead search path.
                If InStr(C.OuterText, "Next", CompareMethod.Text) <> 0 Then
                    NextStart = InStr(C.OuterHtml, "href=""", CompareMethod.Text)
                    If NextStart <> 0 Then
                        NextStart = NextStart + 6
                        NextEnd = InStr(NextStart, C.OuterHtml, """", CompareMethod.Text)
                        If NextEnd > NextStart Then
                            BrowserURL = "http://www.exalead.com/search/" & Mid(C.OuterHtml, NextStart, NextEnd - NextStart)
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

End Class
