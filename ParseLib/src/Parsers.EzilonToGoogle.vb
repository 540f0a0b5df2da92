' Turns search-result pages from three engines into ParsedLink entries. Each public parser walks
' the page's link elements and the page text split into Lines, pairs a result link with the text
' around it to get a title, description and address, adds the entry to ParseResults, and last sets
' BrowserURL to the next-page address or Nothing. The ordinary result links pass through GroomURL
' and InspectURL before they are added. Private helpers cut a field out of a line with InStr,
' whose positions are 1-based and 0 when a marker is absent. Any exception goes to LogError, so a
' failure keeps whatever results were already added.
Imports System.Windows.Forms

Partial Public Class Parsers

#Region "Ezilon"
    ''' <summary>
    ''' Returns the text between the first href=" (any case) and the next "&gt; after it, so for
    ''' &lt;a href="x.htm"&gt;Go&lt;/a&gt; it gives x.htm. Adding 6 skips the six characters of
    ''' href=". An empty value or a missing marker gives Nothing.
    ''' </summary>
    Private Function GetExaleadURL(ByVal OuterText As String) As String
        Dim EndP, StartP As Short

        Try
            StartP = InStr(OuterText, "href=""", CompareMethod.Text)
            If StartP Then
                StartP = StartP + 6
                EndP = InStr(StartP, OuterText, """>", CompareMethod.Text)
                If EndP > StartP Then Return Mid$(OuterText, StartP, EndP - StartP)
            End If
            Return Nothing
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the value of an f parameter that directly follows '?'. For 'a?f=12&amp;b', StartP
    ''' lands on '1' and EndP on the '&amp;', giving '12'. The '&amp;' search starts one past the
    ''' value's start, so a line with no later '&amp;' gives Nothing.
    ''' </summary>
    Private Function fValue(ByVal Line As String) As String
        Dim EndP, StartP As Short

        Try
            StartP = InStr(Line, "?f=")
            If StartP Then
                StartP = StartP + 3
                EndP = InStr(StartP + 1, Line, "&")
                If EndP > StartP Then Return Mid$(Line, StartP, EndP - StartP)
            End If
            Return Nothing
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Two passes over Links. The first pairs each absolute off-site link with the Lines entry
    ''' whose title matches the link text. The second reads the next-page link and builds BrowserURL
    ''' from the current address.
    ''' </summary>
    Public Sub EzilonParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        Dim EndP, StartP As Short
        Dim i As Short
        Dim Link As HtmlElement
        Dim Count As Short
        Dim BaseURL As String
        Dim PHref, LineDesc As String

        Count = 0
        i = 0
        LineDesc = ""
        BaseURL = ""
        PHref = ""
        Try
            For Each Link In Links
                StartP = InStr(Link.OuterHtml, """")
                If StartP Then
                    StartP = StartP + 1
                    EndP = InStr(StartP, Link.OuterHtml, """")
                    If EndP Then
                        PHref = Mid(Link.OuterHtml, StartP, EndP - StartP)
                        ' Only absolute addresses that do not contain the site's own domain are
                        ' kept, which drops the page's own navigation links.
                        If System.Uri.IsWellFormedUriString(PHref, UriKind.Absolute) AndAlso InStr(PHref, "ezilon.com", CompareMethod.Text) = 0 Then
                            For i = 0 To UBound(Lines)
                                StartP = InStr(Lines(i), " - ")
                                If StartP Then
                                    LineDesc = Trim(Link.OuterText)
                                    ' A result line reads 'Title - description'. When the trimmed
                                    ' text before the first ' - ' equals the trimmed link text,
                                    ' the whole line becomes the description, held in BaseURL.
                                    If Trim(Strings.Left(Lines(i), StartP - 1)) = LineDesc Then
                                        BaseURL = Lines(i)
                                        PHref = GroomURL(PHref)
                                        InspectURL("Ezilon", PHref)
                                        ParseResults.Add(New ParsedLink(False, LineDesc, BaseURL, PHref))
                                        Count = Count + 1
                                        ' The jump ends the line search at the first match, so a
                                        ' link yields at most one result even if several lines
                                        ' carry its title.
                                        GoTo BuildResult
                                    End If
                                End If
                            Next
                        End If
BuildResult:
                    End If
                End If
            Next

            ' BaseURL now holds the current page address. BrowserURL is cleared so that it stays
            ' Nothing when no usable next link is found.
            BaseURL = BrowserURL
            BrowserURL = Nothing
            For Each Link In Links
                ' Only the first link whose text contains 'next' in any case is examined, and Exit
                ' For stops the loop whether or not a number was found.
                If InStr(Link.OuterText, "next", CompareMethod.Text) Then
                    StartP = InStr(Link.OuterHtml, "('")
                    If StartP Then
                        StartP = StartP + 2
                        EndP = InStr(StartP, Link.OuterHtml, "')")
                        If EndP Then
                            LineDesc = Mid(Link.OuterHtml, StartP, EndP - StartP)
                            ' The next link carries its start offset as a call argument, as in
                            ' ('20'). A numeric value replaces everything from the first &start=
                            ' onward, so 'q?x=a&start=10' becomes 'q?x=a&start=20'.
                            If IsNumeric(LineDesc) Then
                                StartP = InStr(BaseURL, "&start=")
                                If StartP Then BaseURL = Strings.Left(BaseURL, StartP - 1)
                                BrowserURL = BaseURL & "&start=" & LineDesc
                            End If
                        End If
                    End If
                    Exit For
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region "GigaBlast"
    ''' <summary>
    ''' Reads results from the page text rather than from the links. It first finds where the result
    ''' block begins, then reads groups of lines separated by blanks, up to PageSize results. Links
    ''' are used only to recover a full address when the text shows a shortened one, and to find the
    ''' next-page link.
    ''' </summary>
    Public Sub GigaBlastParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        Dim BreakFound As Boolean
        Dim EndP, StartP, BreakP, i As Short
        Dim Link As HtmlElement
        Dim Count As Short = 0
        Dim LastUrl As Short = 6
        Dim FirstUrl As Short = 6
        Dim FirstField As String = ""
        Dim SecondField As String = ""
        Dim PHref As String = ""
        Dim LinkIndex As Short = 0

        Try
            ' The first scan checks lines from index 7 on and stops at the first address line,
            ' which it records in BreakP. Meanwhile FirstUrl tracks the last blank line seen
            ' before that line.
            While LastUrl < UBound(Lines) - 1 And Not BreakFound
                LastUrl = LastUrl + 1
                If Len(Lines(LastUrl)) = 0 Then FirstUrl = LastUrl
                If IsGigablastUrlLine(Lines(LastUrl)) Then
                    BreakFound = True
                    BreakP = LastUrl
                End If
            End While
            If BreakFound Then
                BreakFound = False
                ' Walks back from that address line; in effect the nearest blank line above it
                ' ends the walk. With an address at index 12 and blanks at 5 and 9, FirstUrl is 9,
                ' the walk stops at 9, and reading starts at 10.
                While LastUrl > 0 And Not BreakFound
                    LastUrl = LastUrl - 1
                    If Len(Lines(LastUrl)) = 0 Then
                        If BreakP - LastUrl > 2 Then
                            BreakFound = True
                        ElseIf LastUrl <= FirstUrl Then
                            BreakFound = True
                        End If
                    End If
                End While
            End If
            If BreakFound Then
                LastUrl = LastUrl + 1
                ' Each pass reads one group of consecutive non-blank lines, after skipping leading
                ' blanks, until PageSize results have been added or the lines run out.
                While LastUrl < UBound(Lines) - 1 And Count < PageSize
                    While LastUrl < UBound(Lines) - 1 AndAlso Len(Lines(LastUrl)) = 0
                        LastUrl = LastUrl + 1
                    End While
                    i = 0
                    While LastUrl < UBound(Lines) - 1 AndAlso Len(Lines(LastUrl)) > 0
                        i = i + 1
                        ' 'Search in Category:' lines are dropped. An address line sets PHref, the
                        ' first other line becomes the title, and any further lines are appended
                        ' to the description with a leading space.
                        If InStr(Lines(LastUrl), "Search in Category:", CompareMethod.Text) = 0 Then
                            If IsGigablastUrlLine(Lines(LastUrl)) Then
                                PHref = GetGigaBlastURL(Lines(LastUrl))
                            ElseIf FirstField = "" Then
                                FirstField = Lines(LastUrl)
                            Else
                                SecondField = SecondField & " " & Lines(LastUrl)
                            End If
                        End If
                        LastUrl = LastUrl + 1

                        ' At the end of a group of fewer than four lines, the address may be the
                        ' last line read, or it may sit one or two lines past the blank. In the
                        ' second case LastUrl moves onto that line, so the group goes on from
                        ' there.
                        If Len(Lines(LastUrl)) = 0 Then
                            If i < 4 Then
                                If IsGigablastUrlLine(Lines(LastUrl - 1)) Then
                                    PHref = GetGigaBlastURL(Lines(LastUrl - 1))
                                ElseIf IsGigablastUrlLine(Lines(LastUrl + 1)) Then
                                    PHref = GetGigaBlastURL(Lines(LastUrl + 1))
                                    LastUrl = LastUrl + 1
                                ElseIf IsGigablastUrlLine(Lines(LastUrl + 2)) Then
                                    PHref = GetGigaBlastURL(Lines(LastUrl + 2))
                                    LastUrl = LastUrl + 2
                                End If
                            End If
                        End If
                    End While
                    ' An address shortened with '...' is replaced by the href of the next link
                    ' whose text equals the title. LinkIndex persists across results and first
                    ' checks index 1, so the search only moves forward. With no match, the
                    ' shortened address is kept.
                    If InStr(PHref, "...") Then
                        While LinkIndex < Links.Count - 1
                            LinkIndex = LinkIndex + 1
                            If Links.Item(LinkIndex).OuterText = FirstField Then
                                PHref = Links.Item(LinkIndex).OuterHtml
                                StartP = InStr(PHref, "href=""", CompareMethod.Text)
                                If StartP Then
                                    StartP = StartP + 6
                                    EndP = InStr(StartP, PHref, """", CompareMethod.Text)
                                    If EndP > StartP Then PHref = Mid(PHref, StartP, EndP - StartP)
                                End If
                                Exit While
                            End If
                        End While
                    End If
                    PHref = GroomURL(PHref)
                    InspectURL("GigaBlast", PHref)
                    ParseResults.Add(New ParsedLink(False, FirstField, SecondField, PHref))
                    Count = Count + 1
                    ' The fields are reset so the next group starts empty. Then the closing blank
                    ' line is skipped, plus one more line if that one is blank too.
                    SecondField = ""
                    FirstField = ""
                    PHref = ""
                    LastUrl = LastUrl + 1
                    If Len(Lines(LastUrl)) = 0 Then LastUrl = LastUrl + 1
                End While
            End If
            BrowserURL = Nothing
            For Each Link In Links
                ' Only the first link whose text begins with 'Next ' (case as written) is used.
                ' Its site-relative href is made absolute with the site host.
                If Strings.Left(Link.OuterText, 5) = "Next " Then
                    StartP = InStr(Link.OuterHtml, "href=""", CompareMethod.Text)
                    If StartP Then
                        StartP = StartP + 6
                        EndP = InStr(StartP, Link.OuterHtml, """", CompareMethod.Text)
                        If EndP > StartP Then
                            BrowserURL = "http://www.gigablast.com" & Mid$(Link.OuterHtml, StartP, EndP - StartP)
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Function IsGigablastUrlLine(ByVal Line As String) As Boolean

        Try
            If Left(Line, 19) <> "Search in Category:" Then
                If (InStr(Line, "http", CompareMethod.Text) = 1 OrElse InStr(Line, "www.", CompareMethod.Text) = 1) _
                        OrElse (InStr(Line, "- cached", CompareMethod.Text) <> 0 OrElse InStr(Line, "- archive", CompareMethod.Text) <> 0) Then
                    Return True
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
        Return False

    End Function

    Private Function GetGigaBlastURL(ByVal OuterText As String) As String
        Dim EndP As Short

        Try
            EndP = InStr(OuterText, " - ", CompareMethod.Text)
            If EndP > 0 Then
                Return Left(OuterText, EndP - 1)
            End If
            Return Nothing
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function
#End Region

#Region "Google"
    ''' <summary>
    ''' Three passes over Links. Links marked '&lt;A class=l' become results, each with a
    ''' description found in Lines from StartPosition on. Links marked '&lt;A id=an' become entries
    ''' flagged True, each taking the two lines after the first line that names it. The first 'Next'
    ''' link sets BrowserURL.
    ''' </summary>
    Public Sub GoogleParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection, ByVal OuterText As String)
        Dim Link As HtmlElement
        Dim FirstLinkHost As String = Nothing
        Dim LinkHost As String = Nothing
        Dim EndP, StartP, i As Short
        Dim Count As Short = 0
        Dim StartPosition As Short = 1
        Dim LineContent, PHref As String
        Dim LineEnum As Short
        Dim Title, LineURL As String

        Try
            For Each Link In Links
                ' The first result link's host comes from its markup with the prefix stripped and
                ' is then cut at the first '/', '?' or '&'. It marks where the result text begins
                ' in Lines.
                If InStr(Link.OuterHtml, "<A class=l", CompareMethod.Text) Then
                    FirstLinkHost = ExtractLink(Link.OuterHtml, True)
                    FirstLinkHost = StripLinkPrefix(FirstLinkHost)
                    FirstLinkHost = GetGoogleBaseURL(FirstLinkHost)
                    Exit For
                End If
            Next
            If FirstLinkHost <> Nothing Then
                ' Each marker line found before the first result's address line moves
                ' StartPosition forward. Max keeps it from moving back, and each search starts at
                ' the position already reached.
                StartPosition = Max(StartPosition, TryGoogleStart(Lines, StartPosition, "Advanced Search", FirstLinkHost))
                StartPosition = Max(StartPosition, TryGoogleStart(Lines, StartPosition, "Preferences", FirstLinkHost))
                StartPosition = Max(StartPosition, TryGoogleStart(Lines, StartPosition, "Related searches", FirstLinkHost))
            End If
            ' Lines starting 'search results' in any case lose those 14 characters, so a result
            ' glued to that heading can still be matched. The array is changed in place, so the
            ' caller's Lines sees the change.
            For i = 1 To UBound(Lines)
                LineContent = Lines(i)
                If Len(LineContent) > 14 AndAlso InStr(LineContent, "search results", CompareMethod.Text) = 1 Then
                    LineContent = Microsoft.VisualBasic.Right(LineContent, Len(LineContent) - 14)
                    Lines(i) = LineContent
                End If
            Next
            For Each Link In Links
                If InStr(Link.OuterHtml, "<A class=l", CompareMethod.Text) Then
                    ' Links beyond PageSize are skipped, but the loop still visits every link.
                    If Count < PageSize Then
                        Title = Trim(Link.OuterText)
                        LinkHost = ExtractLink(Link.OuterHtml, True)
                        LinkHost = StripAllLinkPrefix(LinkHost)
                        LinkHost = GetGoogleBaseURL(LinkHost)

                        LineContent = GetGoogleLineDesc(StartPosition, Lines, LinkHost, Title)
                        LineURL = GetGoogleURL(Link.OuterHtml)
                        LineURL = GroomURL(LineURL)
                        InspectURL("Google", LineURL)
                        ' A description that starts with the title loses it: title 'Foo' with line
                        ' 'Foo bar' leaves ' bar'.
                        If Len(LineContent) > Len(Title) AndAlso InStr(LineContent, Title, CompareMethod.Text) = 1 Then
                            LineContent = Microsoft.VisualBasic.Right(LineContent, Len(LineContent) - Len(Title))
                        End If
                        ParseResults.Add(New ParsedLink(False, Title, LineContent, LineURL))
                        Count = Count + 1
                    End If
                End If
            Next
            For Each Link In Links
                LineContent = ""
                If InStr(Link.OuterHtml, "<A id=an", CompareMethod.Text) Then
                    Title = Trim(Link.OuterText)
                    For LineEnum = 0 To UBound(Lines)
                        ' The description is the two lines after the first line, from index 0,
                        ' that contains the link text. A match within the last four lines is
                        ' ignored so that both reads stay in range, and with no match the
                        ' description stays empty.
                        If InStr(Lines(LineEnum), Title, CompareMethod.Text) <> 0 And LineEnum < UBound(Lines) - 3 Then
                            LineContent = Lines(LineEnum + 1) & " " & Lines(LineEnum + 2)
                            Exit For
                        End If
                    Next
                    StartP = InStr(Link.OuterHtml, "href=""", CompareMethod.Text)
                    If StartP Then
                        StartP = StartP + 6
                        EndP = InStr(StartP, Link.OuterHtml, """", CompareMethod.Text)
                        If EndP > StartP Then
                            ' The href is site-relative. Removing "amp;" turns "&amp;" back into
                            ' "&", and it also removes any other "amp;" in the address.
                            LineURL = "http://www.google.com" & Mid$(Link.OuterHtml, StartP, EndP - StartP)
                            LineURL = LineURL.Replace("amp;", "")
                            ParseResults.Add(New ParsedLink(True, Title, LineContent, LineURL))
                        End If
                    End If
                End If
            Next
            BrowserURL = Nothing
            For Each Link In Links
                ' The first link whose text begins with 'Next' ends the search, and BrowserURL
                ' stays Nothing if that link has no usable href.
                If Strings.Left(Link.OuterText, 4) = "Next" Then
                    StartP = InStr(Link.OuterHtml, "href=""", CompareMethod.Text)
                    If StartP Then
                        StartP = StartP + 6
                        EndP = InStr(StartP, Link.OuterHtml, """", CompareMethod.Text)
                        If EndP > StartP Then
                            BrowserURL = "http://www.google.com" & Mid$(Link.OuterHtml, StartP, EndP - StartP)
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Function TryGoogleStart(ByVal Lines() As String, ByVal CurrentStart As Integer, ByVal Target As String, ByVal FirstLink As String) As Integer
        Dim i As Integer = CurrentStart
        Dim CheckLine As String

        Try
            ' Returns the first line at or after CurrentStart that contains Target. Reaching a URL
            ' line whose base address (taken from that line) contains FirstLink ends the search and
            ' keeps CurrentStart.
            While i < UBound(Lines)
                If InStr(Lines(i), Target, CompareMethod.Text) Then
                    Return i
                End If
                ' Address lines are reduced to a host by the same steps used for the first result
                ' link, so both sides of the comparison have the same form.
                If IsGoogleURLLine(Lines(i)) Then
                    CheckLine = GetGoogleLineURL(Lines(i))
                    CheckLine = StripLinkPrefix(CheckLine)
                    CheckLine = GetGoogleBaseURL(CheckLine)
                    If InStr(CheckLine, FirstLink, CompareMethod.Text) Then
                        Return CurrentStart
                    End If
                End If
                i = i + 1
            End While
        Catch ex As Exception
            LogError(ex)
        End Try
        Return CurrentStart
    End Function

    Private Function GetGoogleBaseURL(ByVal URL As String) As String
        Try
            Dim Str As String = ChopAt(URL, "/")
            Str = ChopAt(Str, "?")
            Str = ChopAt(Str, "&")
            Return Str
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function

    Private Function GetGoogleLineURL(ByVal Line As String) As String

        Try
            If Len(Line) < 100 And Microsoft.VisualBasic.Right(Line, 3) = "..." Then
                Return Left(Line, Len(Line) - 3)
            End If
            Return ChopAt(Line, " - ")
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the trimmed text before the first Marker, or Target unchanged when Marker is absent.
    ''' It has no As clause, so it returns Object, which callers assign to String.
    ''' </summary>
    Private Function ChopAt(ByVal Target As String, ByVal Marker As String)
        Dim End1 As Integer

        Try
            End1 = InStr(Target, Marker)
            If End1 Then
                Return Trim(Left(Target, End1 - 1))
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
        Return Target
    End Function

    ''' <summary>
    ''' A line counts as an address line when it holds ' - Cached' or ' - Similar pages' in any
    ''' case, or is shorter than 100 characters and ends with '...'. The second test is the same one
    ''' GetGoogleLineURL uses.
    ''' </summary>
    Private Function IsGoogleURLLine(ByVal Line As String) As Boolean

        Try
            If (InStr(Line, " - Cached", CompareMethod.Text) <> 0 Or InStr(Line, " - Similar pages", CompareMethod.Text) <> 0) _
                    OrElse (Len(Line) < 100 And Microsoft.VisualBasic.Right(Line, 3) = "...") Then
                Return True
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Same extraction as GetExaleadURL: the href value up to the first "&gt; after it, or Nothing.
    ''' </summary>
    Private Function GetGoogleURL(ByVal OuterText As String) As String
        Dim EndP, StartP As Short

        Try
            StartP = InStr(OuterText, "href=""", CompareMethod.Text)
            If StartP Then
                StartP = StartP + 6
                EndP = InStr(StartP, OuterText, """>", CompareMethod.Text)
                If EndP > StartP Then Return Mid$(OuterText, StartP, EndP - StartP)
            End If
            Return Nothing
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function

#End Region

End Class
