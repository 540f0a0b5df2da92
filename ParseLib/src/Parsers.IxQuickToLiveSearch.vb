' Turns a rendered results page, given as its text lines and its link elements, into ParsedLink
' entries added to ParseResults, and sets BrowserURL to the next page's link or leaves it empty.
' ixQuickParser works only from the text lines, finding each result block from fixed marker
' strings. IzitoParser and KillerInfoParser take titles and URLs from link elements, then match
' each title back to the text lines for a description, moving one line position forward through
' the page. GetGoogleLineDesc and PreviousGoogleTitleMatches find a link's description line the
' same way, and LiveSearchParser runs a second parser when the first adds nothing. Every parser
' catches exceptions and passes them to LogError, so results added before a failure stay in the
' collection.
Imports Microsoft.VisualBasic
Imports ParseLib.BrowserEmuUtil
Imports System.Windows.Forms

Partial Public Class Parsers

    ''' <summary>
    ''' Scans forward from Line for the first text line whose base URL is a case-insensitive prefix
    ''' of TargetLink, and returns the nearest non-blank line above it as the description. On
    ''' success Line moves two past that description line, so a later call resumes after this
    ''' result. It returns Nothing when nothing matches or an exception is logged.
    ''' </summary>
    Private Function GetGoogleLineDesc(ByRef Line As Short, ByVal Lines() As String, ByVal TargetLink As String, ByVal TargetTitle As String) As String

        Dim CurLine As Integer
        Dim CurLink As String

        CurLine = Line
        Try
            ' The loop stops before the last element, so a URL on the final line is never tested.
            Do While CurLine < UBound(Lines)
                CurLink = GetGoogleLineURL(Lines(CurLine))
                CurLink = StripAllLinkPrefix(CurLink)

                CurLink = GetGoogleBaseURL(CurLink)

                ' Base URLs of two characters or fewer are skipped. Example: a base URL
                ' "site.org/a" matches the target "site.org/a/page" because it equals the target's
                ' first 10 characters.
                If Len(CurLink) > 2 AndAlso String.Compare(Left(TargetLink, Len(CurLink)), CurLink, True) = 0 Then
                    ' A prefix match alone is accepted only if the title starts one of the five
                    ' lines from the one above the URL upward; an exact URL match needs no title
                    ' check.
                    If String.Compare(TargetLink, CurLink, True) = 0 OrElse PreviousGoogleTitleMatches(CurLine - 1, Lines, TargetTitle) Then

                        CurLine = CurLine - 1
                        ' Steps back past blank lines but never above the starting Line, so the
                        ' returned line can be the starting line itself.
                        Do While Len(Trim(Lines(CurLine))) = 0 And CurLine > Line
                            CurLine = CurLine - 1
                        Loop

                        ' Example: description at 13 and URL at 14 gives Line = 15, the line after
                        ' the URL.
                        Line = CurLine + 2

                        Return Lines(CurLine)

                    End If
                End If

                CurLine = CurLine + 1


            Loop
            Return Nothing
        Catch Ex As Exception
            LogError(Ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' True when a line from Line down to Line - 4 starts with TargetTitle (InStr returning 1, text
    ''' compare). An index below zero throws, is logged, and gives False.
    ''' </summary>
    Private Function PreviousGoogleTitleMatches(ByRef Line As Short, ByVal Lines() As String, ByVal TargetTitle As String) As Boolean
        Dim CurLine As Integer

        CurLine = Line
        Try
            Do While CurLine > Line - 5
                If InStr(Lines(CurLine), TargetTitle, CompareMethod.Text) = 1 Then
                    Return True
                End If
                CurLine = CurLine - 1
            Loop
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Collects top sponsored results, then one organic result per marker line found by
    ''' NextixQuickSectionEnd, then sponsored results after the last marker. Finally it takes the
    ''' next-page URL from the first link whose text contains "Next &gt;".
    ''' </summary>
    Public Sub ixQuickParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        Dim CurType As Short = 0
        Dim CurLine As Short = 0
        Dim CurSectionEnd As Short = 0
        Dim NextSection As Short
        Dim CurTitle As String = ""
        Dim CurDesc As String = ""
        Dim CurURL As String = ""
        Dim CurStart As Short
        Dim CurStop As Short
        Dim Started As Boolean = False
        Dim Sponsor As Boolean = False
        Dim index As Short

        NextSection = 1

        Try
            ' Finds the first sponsored header line; if none exists CurLine stops at UBound - 3
            ' and the next test fails.
            Do While CurLine < UBound(Lines) - 3 AndAlso (InStr(Lines(CurLine), "SPONSORED RESULTS", CompareMethod.Text) = 0 AndAlso InStr(Lines(CurLine), "See your ad here", CompareMethod.Text) = 0)
                CurLine = CurLine + 1
            Loop

            If InStr(Lines(CurLine), "SPONSORED RESULTS", CompareMethod.Text) <> 0 Or InStr(Lines(CurLine), "See your ad here", CompareMethod.Text) <> 0 Then
                CurLine = CurLine + 1
                Sponsor = True

                ' The sponsored block ends at the blank line just above the first marker, so the
                ' first organic result is not read as an ad.
                CurSectionEnd = NextixQuickSectionEnd(Lines, CurLine)
                If CurSectionEnd > -1 Then
                    Do While CurSectionEnd > 3 AndAlso Len(Trim(Lines(CurSectionEnd))) <> 0
                        CurSectionEnd = CurSectionEnd - 1
                    Loop

                    ' Skips one line after the header; then each ad is three lines (title,
                    ' description, URL) with a gap, so the pointer advances by 4.
                    CurLine = CurLine + 1
                    Do While CurLine < CurSectionEnd
                        Do While CurLine < CurSectionEnd AndAlso Len(Trim(Lines(CurLine))) = 0
                            CurLine = CurLine + 1
                        Loop
                        ' The triple is taken only when all three lines lie before the blank
                        ' boundary line.
                        If CurLine < CurSectionEnd - 2 Then
                            CurTitle = Trim(Lines(CurLine))
                            CurDesc = Trim(Lines(CurLine + 1))
                            CurURL = Trim(Lines(CurLine + 2))
                            CurURL = GroomURL(CurURL)
                            InspectURL("ixQuick", CurURL)
                            ParseResults.Add(New ParsedLink(True, CurTitle, CurDesc, CurURL, Nothing))
                        End If
                        CurLine = CurLine + 4
                    Loop
                End If
            End If
            If Sponsor Then
                ' Starts the organic marker search after the blank boundary line of the sponsored
                ' block.
                CurSectionEnd = NextixQuickSectionEnd(Lines, CurSectionEnd)
            Else
                ' Without sponsored results the organic list begins after the first line holding
                ' any of the header phrases, and after the blank lines below it.
                CurLine = 1
                Do While CurLine < UBound(Lines) - 3 AndAlso (InStr(Lines(CurLine), "SPONSORED RESULTS", CompareMethod.Text) = 0 AndAlso InStr(Lines(CurLine), "See your ad here", CompareMethod.Text) = 0 AndAlso InStr(Lines(CurLine), "unique top-ten", CompareMethod.Text) = 0 AndAlso InStr(Lines(CurLine), "selected from", CompareMethod.Text) = 0 AndAlso InStr(Lines(CurLine), "matching results", CompareMethod.Text) = 0)
                    CurLine = CurLine + 1
                Loop
                CurLine = CurLine + 1
                Do While CurLine < UBound(Lines) - 3 AndAlso Len(Trim(Lines(CurLine))) = 0
                    CurLine = CurLine + 1
                Loop

                CurSectionEnd = NextixQuickSectionEnd(Lines, CurLine)
            End If

            ' Each marker line closes one result block; NextSection keeps the line after the last
            ' marker seen, and stays 1 when there is none.
            Do While CurSectionEnd > -1
                index = CurSectionEnd - 1
                NextSection = CurSectionEnd + 1
                Do While index > CurSectionEnd - 6 AndAlso Len(Trim(Lines(index))) <> 0
                    index = index - 1
                Loop
                index = index + 1

                ' When the block has no blank line within five lines, index ends at CurSectionEnd
                ' - 5 and that line is used as the title.
                If index > CurSectionEnd - 6 AndAlso Len(Trim(Lines(index))) <> 0 Then
                    CurTitle = Trim(Lines(index))
                    CurDesc = Trim(Lines(index + 1))
                    CurURL = Trim(Lines(CurSectionEnd - 1))
                    InspectURL("ixQuick", CurURL)
                    CurURL = GroomURL(CurURL)
                    ParseResults.Add(New ParsedLink(False, CurTitle, CurDesc, CurURL, Nothing))
                    CurType = CurType + 1
                End If

                ' Passing CurSectionEnd + 1 makes the next search begin two lines below the
                ' current marker.
                CurSectionEnd = NextixQuickSectionEnd(Lines, CurSectionEnd + 1)

            Loop
            ' Looks for a second sponsored block after the organic results and reads it with the
            ' same four-line stride.
            If NextSection < UBound(Lines) Then

                CurLine = NextSection
                Do While CurLine < UBound(Lines) - 3 AndAlso (InStr(Lines(CurLine), "SPONSORED RESULTS", CompareMethod.Text) = 0 AndAlso InStr(Lines(CurLine), "See your ad here", CompareMethod.Text) = 0)
                    CurLine = CurLine + 1
                Loop
                CurLine = CurLine + 1
                Do While CurLine < UBound(Lines) - 3 AndAlso Len(Trim(Lines(CurLine))) = 0
                    CurLine = CurLine + 1
                Loop

                ' That block ends at the first line showing a pagination, language or "Refine your
                ' search" text, or at UBound - 3.
                CurSectionEnd = CurLine + 1
                Do While CurSectionEnd < UBound(Lines) - 3
                    If InStr(Lines(CurSectionEnd), "1  2  3", CompareMethod.Text) <> 0 OrElse InStr(Lines(CurSectionEnd), ">>", CompareMethod.Text) <> 0 OrElse InStr(Lines(CurSectionEnd), "<<", CompareMethod.Text) <> 0 Or InStr(Lines(CurSectionEnd), "Deutsch", CompareMethod.Text) <> 0 Or InStr(Lines(CurSectionEnd), "Nederlands", CompareMethod.Text) <> 0 Or InStr(Lines(CurSectionEnd), "Refine your search", CompareMethod.Text) <> 0 Then
                        Exit Do
                    End If
                    CurSectionEnd = CurSectionEnd + 1
                Loop

                Do While CurLine < CurSectionEnd And CurLine < UBound(Lines) - 3
                    CurTitle = Trim(Lines(CurLine))
                    CurDesc = Trim(Lines(CurLine + 1))
                    CurURL = Trim(Lines(CurLine + 2))
                    ParseResults.Add(New ParsedLink(True, CurTitle, CurDesc, CurURL, Nothing))
                    CurLine = CurLine + 4
                Loop
            End If

            ' Cleared first so it stays empty when no next-page link is found.
            BrowserURL = vbNullString
            For Each Link As HtmlElement In Links
                If InStr(Link.OuterText, "Next >", CompareMethod.Text) Then
                    ' Takes the text between the first two double quotes of the link HTML, which
                    ' is the href when it is the first quoted attribute. Removing "amp;" turns
                    ' "&amp;" into "&".
                    CurStart = InStr(Link.OuterHtml, """", CompareMethod.Text)
                    If CurStart Then
                        CurStart = CurStart + 1
                        CurStop = InStr(CurStart, Link.OuterHtml, """", CompareMethod.Text)
                        If CurStop > CurStart Then
                            BrowserURL = Mid$(Link.OuterHtml, CurStart, CurStop - CurStart)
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
    ''' Returns the index of the first line after CurLine containing any of the six marker strings,
    ''' searching below UBound - 3. It returns -1 when none is found or an exception is logged.
    ''' </summary>
    Private Function NextixQuickSectionEnd(ByVal Lines() As String, ByVal CurLine As Short) As Short

        Dim index As Short = CurLine + 1

        Try

            Do While index < UBound(Lines) - 3
                If InStr(Lines(index), "Highlight - ", CompareMethod.Text) <> 0 OrElse InStr(Lines(index), "- Found by", CompareMethod.Text) <> 0 OrElse InStr(Lines(index), "All the Web (", CompareMethod.Text) <> 0 Or InStr(Lines(index), "Winzy (", CompareMethod.Text) <> 0 Or InStr(Lines(index), "Bebo (", CompareMethod.Text) <> 0 Or InStr(Lines(index), "Gigablast (", CompareMethod.Text) <> 0 Then
                    Return index
                End If
                index = index + 1
            Loop
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        NextixQuickSectionEnd = -1

    End Function

    ''' <summary>
    ''' Result titles and URLs come from links whose HTML contains "&lt;A class=title"; descriptions
    ''' come from text lines found by GetIzitoDesc.
    ''' </summary>
    Public Sub IzitoParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        Dim CurLink As HtmlElement
        Dim CurLine As Short = 0
        Dim CurStart As Short
        Dim CurStop As Short
        Dim CurTitle As String = ""
        Dim CurDesc1 As String = ""
        Dim CurURL As String = ""
        Dim CurCount As Short = 0
        Dim FoundResultsEnd As Short = 0

        Try

            ' The first line carrying a result footer marker (source, similar pages, more from
            ' this site) sets where description searches begin; FoundResultsEnd stays 0 if there
            ' is none.
            Do While CurCount < UBound(Lines) - 1
                If InStr(Lines(CurCount), " SOURCE:  ", CompareMethod.Text) <> 0 Or InStr(Lines(CurCount), " similar pages ", CompareMethod.Text) <> 0 Or InStr(Lines(CurCount), " more from this site", CompareMethod.Text) <> 0 Then
                    FoundResultsEnd = CurCount
                    Exit Do
                End If

                CurCount = CurCount + 1
            Loop

            ' Moves up to the blank line above that first footer, so the search starts above the
            ' first result's title.
            Do While FoundResultsEnd > 1 And Len(Trim(Lines(FoundResultsEnd))) > 0
                FoundResultsEnd = FoundResultsEnd - 1
            Loop

            For Each CurLink In Links
                If InStr(CurLink.OuterHtml, "<A class=title", CompareMethod.Text) Then
                    CurTitle = Trim(CurLink.OuterText)
                    CurURL = GetStdURL(CurLink.OuterHtml, Nothing)
                    ' FoundResultsEnd is passed ByRef and moved past each matched result, so
                    ' titles must appear in the text in link order.
                    CurDesc1 = GetIzitoDesc(FoundResultsEnd, Lines, CurTitle)
                    CurURL = GroomURL(CurURL)
                    InspectURL("Izito", CurURL)
                    ParseResults.Add(New ParsedLink(False, CurTitle, CurDesc1, CurURL, Nothing))
                    CurLine = CurLine + 1
                End If
            Next

            BrowserURL = vbNullString
            For Each CurLink In Links
                ' The match is on the whole link text ignoring case; its first quoted value is
                ' appended to the site root.
                If UCase(CurLink.OuterText) = "NEXT" Then
                    CurStart = InStr(CurLink.OuterHtml, """", CompareMethod.Text)
                    If CurStart Then
                        CurStart = CurStart + 1
                        CurStop = InStr(CurStart, CurLink.OuterHtml, """", CompareMethod.Text)
                        If CurStop > CurStart Then
                            BrowserURL = "http://www.izito.com" & Mid$(CurLink.OuterHtml, CurStart, CurStop - CurStart)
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
    ''' Finds the first line at or after Line that equals TargetTitle, trimmed and ignoring case,
    ''' and joins the following lines with single spaces up to the next footer marker line. Example:
    ''' title at 30, description at 31 and 32, footer at 33 returns both lines joined and sets Line
    ''' to 35. If the title is not found it returns "" and Line is unchanged.
    ''' </summary>
    Private Function GetIzitoDesc(ByRef Line As Short, ByVal Lines() As String, ByVal TargetTitle As String) As String

        Dim CurLine As Integer
        Dim Desc As String = ""

        CurLine = Line
        Try
            TargetTitle = UCase(TargetTitle)
            ' The scan stops at UBound, and that last line is still compared below.
            Do While CurLine < UBound(Lines) And UCase(Trim(Lines(CurLine))) <> TargetTitle
                CurLine = CurLine + 1
            Loop

            If UCase(Trim(Lines(CurLine))) = TargetTitle Then
                CurLine = CurLine + 1
                ' Joined lines are appended untrimmed, and collection also stops at UBound - 1.
                Do While CurLine < UBound(Lines) - 1 And InStr(Lines(CurLine), " SOURCE:  ", CompareMethod.Text) = 0 And InStr(Lines(CurLine), " similar pages ", CompareMethod.Text) = 0 And InStr(Lines(CurLine), " more from this site", CompareMethod.Text) = 0
                    If Desc <> "" Then Desc += " "
                    Desc = Desc & Lines(CurLine)
                    CurLine = CurLine + 1
                Loop

                Line = CurLine + 2
            End If

            Return Desc
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Walks the link collection from index 1 until PageSize results are added, taking each title
    ''' link's first quoted value as its URL. The description is the text line right after the first
    ''' line that begins with the link text.
    ''' </summary>
    Public Sub KillerInfoParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        Dim CurLink As HtmlElement
        Dim CurCount As Short = 0
        Dim CurStart As Short
        Dim CurStop As Short
        Dim NextLine As Short = 1
        Dim LineIndex As Short = 6
        Dim CurDesc As String = ""
        Dim CurTitle As String = ""
        Dim CurURL As String = ""

        Try

            Do While NextLine < Links.Count And CurCount < PageSize
                CurLink = Links.Item(NextLine)
                If InStr(CurLink.OuterHtml, "<A class=title href=""", CompareMethod.Text) Then
                    CurStart = InStr(CurLink.OuterHtml, """", CompareMethod.Text)
                    If CurStart Then
                        CurStart = CurStart + 1
                        CurStop = InStr(CurStart, CurLink.OuterHtml, """", CompareMethod.Text)

                        If CurStop > CurStart Then CurURL = Mid$(CurLink.OuterHtml, CurStart, CurStop - CurStart)

                        CurTitle = CurLink.OuterText
                        CurURL = GroomURL(CurURL)
                        InspectURL("KillerInfo", CurURL)

                        CurDesc = ""
                        ' Searches only below UBound - 2, so the line after a match exists.
                        Do While LineIndex < UBound(Lines) - 2
                            If Len(Lines(LineIndex)) >= Len(CurTitle) Then
                                If Left(Lines(LineIndex), Len(CurTitle)) = CurTitle Then
                                    CurDesc = Lines(LineIndex + 1)
                                    ' Moves onto the description line, so the next search starts
                                    ' below this result.
                                    LineIndex = LineIndex + 1
                                    Exit Do
                                End If
                            End If
                            LineIndex = LineIndex + 1
                        Loop

                        ParseResults.Add(New ParsedLink(False, CurTitle, CurDesc, CurURL, Nothing))

                        CurCount = CurCount + 1

                    End If
                End If
                NextLine = NextLine + 1
            Loop

            BrowserURL = vbNullString
            For Each CurLink In Links
                ' The next-page link is the first whose text contains "Next »"; its first quoted
                ' value is appended to the site root.
                If InStr(CurLink.OuterText, "Next »", CompareMethod.Text) Then
                    CurStart = InStr(CurLink.OuterHtml, """", CompareMethod.Text)
                    If CurStart Then
                        CurStart = CurStart + 1
                        CurStop = InStr(CurStart, CurLink.OuterHtml, """", CompareMethod.Text)
                        If CurStop > CurStart Then
                            BrowserURL = "http://www.killerinfo.com" & Mid$(CurLink.OuterHtml, CurStart, CurStop - CurStart)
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
    ''' Runs LiveSearchParser1 and, when the collection is still empty afterwards, runs
    ''' LiveSearchParser2 on the same lines and links.
    ''' </summary>
    Public Sub LiveSearchParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        Dim BrowserURL0 As String = BrowserURL
        Try
            LiveSearchParser1(ParseResults, BrowserURL, InitURL, PageSize, Lines, Links)
            ' The fallback is decided only by the collection's count, so a collection that was not
            ' empty on entry never reaches the second parser.
            If ParseResults.Count = 0 Then
                ' Restores the caller's BrowserURL, so the second parser starts from the value
                ' passed in and not from whatever the first parser set.
                BrowserURL = BrowserURL0
                LiveSearchParser2(ParseResults, BrowserURL, InitURL, PageSize, Lines, Links)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Class
