' Turns Lycos and Mamma search result pages into ParsedLink entries in the caller's Collection,
' and sets BrowserURL through ByRef to the next-page address, or to Nothing when no next link is
' found. Each public parser receives the page as text lines plus its anchor elements. It finds
' results in the lines by marker strings, then uses the anchors to recover full URLs and sponsored
' entries; sponsored entries are added with True as the first ParsedLink argument. Each parser
' catches its exceptions and passes them to LogError, so any results added before a failure stay
' in the collection.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Public Class Parsers


    ''' <summary>
    ''' Makes three passes over Links. Anchors with "class=large" become organic results, with
    ''' descriptions read from Lines. Anchors pointing at "/c.php?" become sponsored results. The
    ''' first anchor whose text contains "Next &gt;" supplies the next page.
    ''' </summary>
    Public Sub LycosParser1(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)


        Dim Text() As String
        Dim LinkTitle As String
        Dim n As Short
        Dim S, LinkDesc As String
        Dim ClickLink As String
        Dim NoNext As Boolean
        Dim elem As HtmlElement
        Dim StartLine As Short
        Dim LinkCount As Short = 0
        Dim ti As Short
        Dim DescLine As Short = 0
        Dim Nstart As Short
        Dim i, p As Short
        Dim LinkT As String
        Dim ClickL As String
        Dim Desc As String

        Try


            LinkT = ""
            ClickL = ""

            'Determine A location
            NoNext = True
            ' The last three lines are never tested. If no line contains "(Info)", DescLine stays
            ' 0 and GetLycosDesc searches from the first line.
            While StartLine < UBound(Lines) - 3
                If InStr(Lines(StartLine), "(Info)", CompareMethod.Text) Then
                    DescLine = StartLine : Exit While
                Else
                    StartLine += 1
                End If
            End While

            For Each elem In Links

                ' Get first 10

                If InStr(elem.OuterHtml, "A class=large", CompareMethod.Text) Then
                    ' The title is trimmed because GetLycosDesc compares it against trimmed,
                    ' uppercased lines.
                    LinkT = Trim$(elem.OuterText)
                    ClickL = ExtractLink(elem.OuterHtml, True)
                    ' DescLine is passed ByRef and moved two lines past each matched title, so every
                    ' search starts after the previous result and anchors must come in the same
                    ' order as their titles in Lines. A title that is not found leaves the
                    ' position unchanged.
                    Desc = GetLycosDesc(DescLine, Lines, LinkT)

                    ClickL = GroomURL(ClickL)
                    InspectURL("Lycos", ClickL)
                    
                    ParseResults.Add(New ParsedLink(False, LinkT, Desc, ClickL, Nothing), , , )

                    LinkCount += 1
                End If
            Next

            For Each elem In Links
                ' A sponsored anchor's text holds the title and the description on separate CRLF
                ' lines. An anchor with no CRLF is still added, with an empty description and an
                ' empty URL.
                If InStr(elem.OuterHtml, "href=""/c.php?", CompareMethod.Text) Then
                    LinkT = elem.OuterText
                    Desc = ""
                    ClickL = ""
                    If InStr(LinkT, vbCrLf) Then
                        Text = Split(LinkT, vbCrLf)
                        LinkT = Trim(Text(0))
                        ti = InStr(LinkT, "- ")
                        ' Only a "- " past the tenth character cuts the title. For "Cheap Flights
                        ' - Book now", ti is 15 and the title becomes "Cheap Flights " with its
                        ' trailing space. A short prefix such as "A - B" (ti 3) stays whole.
                        If ti > 10 Then
                            LinkT = Left(LinkT, ti - 1)
                        End If
                        If UBound(Text) > 0 Then
                            Desc = Trim(Text(1))
                        End If
                        ClickL = "http://search.lycos.com/" & ExtractLink(elem.OuterHtml, True)
                    End If
                    ParseResults.Add(New ParsedLink(True, LinkT, Desc, ClickL, Nothing), , , )
                End If
            Next


            BrowserURL = Nothing
            For Each elem In Links

                ' Find Next link
                If InStr(elem.OuterText, "Next >", CompareMethod.Text) Then
                    ' Takes the text between the first two double quotes of the anchor's HTML,
                    ' which is the first quoted attribute value. A relative value gets the
                    ' search.lycos.com prefix.
                    ti = InStr(elem.OuterHtml, """", CompareMethod.Text)
                    If ti Then
                        ti += 1
                        n = InStr(ti, elem.OuterHtml, """", CompareMethod.Text)
                        If n > ti Then
                            NoNext = False
                            BrowserURL = Mid$(elem.OuterHtml, ti, n - ti)
                            If InStr(BrowserURL, "http://search.lycos.com/", CompareMethod.Text) = 0 Then BrowserURL = "http://search.lycos.com/" & BrowserURL
                            ' Removing "amp;" turns "&amp;" separators back into "&".
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    ' Only the first anchor containing "Next >" is used, even when its HTML has no
                    ' quoted value.
                    Exit For
                End If

            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try


    End Sub

    ''' <summary>
    ''' Searches forward from Line for a line whose trimmed, uppercased text equals the uppercased
    ''' title, and returns the untrimmed line after it. On a match, Line moves to two lines past the
    ''' title. Otherwise Line is unchanged and Nothing is returned.
    ''' </summary>
    Private Function GetLycosDesc(ByRef Line As Short, ByVal Lines() As String, ByVal TargetTitle As String) As String
        Dim i As Integer = Line
        Dim s As String = ""

        Try

            TargetTitle = UCase(TargetTitle)
            ' The loop stops at UBound - 1, so the last line is never a match and Lines(i + 1)
            ' always exists. Because And evaluates both sides, Line must already be within the
            ' array; otherwise the exception is logged and Nothing is returned.
            While i < UBound(Lines) - 1 And UCase(Trim(Lines(i))) <> TargetTitle
                i += 1
            End While
            If UCase(Trim(Lines(i))) = TargetTitle Then
                Line = i + 2
                Return Lines(i + 1)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing

    End Function


    'Possible formats:
    '1. Title: "Title" 
    '    Description: "Desc" +
    '    URL: "URL" +

    '2. Title: "Anchor text" (Info), which is the A title
    ' Not used
    '    "URL Txt"
    '    "URL not necessarily matching A URL"

    '3. SPONSORED LINKS
    '   URL similar to 2.
    '  Title "Anchor text"
    '  desc not necessarily matching A description

    Public Sub LycosParser2(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)


        Dim Text() As String
        Dim LinkTitle As String
        Dim n As Short
        Dim S, LinkDesc As String
        Dim ClickLink As String
        Dim NoNext As Boolean
        Dim elem As HtmlElement
        Dim StartLine As Short
        Dim i As Short = 0
        Dim ti As Short
        Dim InfoPos As Short
        Dim Nstart As Short

        Dim LinkT As String
        Dim ClickL As String
        Dim Desc As String

        ' Reads organic results as blocks of lines (title, description, shown URL), starting right
        ' after the first "(Info)" line. Sponsored anchors are collected only when such a line
        ' exists. The next-page link is read in every case.
        Try

            LinkT = ""
            ClickL = ""

            'Determine A location
            NoNext = True
            While StartLine < UBound(Lines) - 3
                ' InfoPos holds an InStr position, so it stays 0 when no line before the last three
                ' contains "(Info)". In that case only the next page link is read.
                InfoPos = InStr(Lines(StartLine), "(Info)", CompareMethod.Text)
                ' StartLine is left on the line after the "(Info)" line, which holds the first
                ' title.
                If InfoPos Then
                    StartLine += 1
                    Exit While
                End If
                StartLine += 1
            End While

            If InfoPos Then
                LinkT = Lines(StartLine)

                ' Sometimes a Sponsored URL is after the anchor text
                If (InStr(Lines(StartLine + 1), "http", CompareMethod.Text) = 1 OrElse InStr(Lines(StartLine + 1), "www.", CompareMethod.Text) = 1) AndAlso _
                        Not (InStr(Lines(StartLine + 2), "http", CompareMethod.Text) = 1 OrElse InStr(Lines(StartLine + 2), "www.", CompareMethod.Text) = 1) Then
                    StartLine -= 1
                End If
                Desc = Lines(StartLine + 1)
                ' Shown URLs may be truncated with "...". MatchingLycosURL completes them from the
                ' anchors.
                ClickL = MatchingLycosURL(Lines(StartLine + 2), Links)
                ClickL = GroomURL(ClickL)
                ParseResults.Add(New ParsedLink(False, LinkT, Desc, ClickL, Nothing), , , )
                i += 1

                ' Moves to the next block. The first result counts toward PageSize.
                StartLine += 3
                While (StartLine < UBound(Lines) - 3) And (i < PageSize)
                    LinkT = Lines(StartLine)
                    ' These fixed footer and sponsor lines mark the end of the organic list.
                    If LinkT = "Need a second opinion? Try Hotbot" OrElse LinkT = "Advertise on this page" OrElse LinkT = "Build a free website" OrElse LinkT = "Find what you are looking for with Yellow Pages" OrElse LinkT = "SPONSORED LINKS" Then
                        Exit While
                    Else
                        Desc = Lines(StartLine + 1)
                        ' Sometimes a Sponsored URL is after the anchor text
                        If (InStr(Lines(StartLine + 1), "http", CompareMethod.Text) = 1 OrElse InStr(Lines(StartLine + 1), "www.", CompareMethod.Text) = 1) AndAlso _
                            Not (InStr(Lines(StartLine + 2), "http", CompareMethod.Text) = 1 OrElse InStr(Lines(StartLine + 2), "www.", CompareMethod.Text) = 1) Then
                            StartLine -= 1
                        End If
                        ClickL = MatchingLycosURL(Lines(StartLine + 2), Links)
                        ClickL = GroomURL(ClickL)
                        InspectURL("Lycos", ClickL)
                        ParseResults.Add(New ParsedLink(False, LinkT, Desc, ClickL, Nothing), , , )
                        i += 1
                        StartLine += 3
                    End If
                End While

                ' Same sponsored-anchor parsing as in LycosParser1.
                For Each elem In Links
                    ' Get sponsored links
                    If InStr(elem.OuterHtml, "href=""/c.php?", CompareMethod.Text) Then
                        LinkT = elem.OuterText
                        Desc = ""
                        ClickL = ""
                        If InStr(LinkT, vbCrLf) Then
                            Text = Split(LinkT, vbCrLf)
                            LinkT = Trim(Text(0))
                            ti = InStr(LinkT, "- ")
                            If ti > 10 Then
                                LinkT = Left(LinkT, ti - 1)
                            End If
                            If UBound(Text) > 0 Then
                                Desc = Trim(Text(1))
                            End If
                            ClickL = "http://search.lycos.com/" & ExtractLink(elem.OuterHtml, True)
                        End If
                        ParseResults.Add(New ParsedLink(True, LinkT, Desc, ClickL, Nothing), , , )
                    End If
                Next
            End If

            'For next page link 
            BrowserURL = Nothing
            For Each elem In Links

                ' Find Next link
                If InStr(elem.OuterText, "Next >", CompareMethod.Text) Then
                    ti = InStr(elem.OuterHtml, """", CompareMethod.Text)
                    If ti Then
                        ti += 1
                        n = InStr(ti, elem.OuterHtml, """", CompareMethod.Text)
                        If n > ti Then
                            NoNext = False
                            BrowserURL = Mid$(elem.OuterHtml, ti, n - ti)
                            If InStr(BrowserURL, "http://search.lycos.com/", CompareMethod.Text) = 0 Then BrowserURL = "http://search.lycos.com/" & BrowserURL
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

    Private Function MatchingLycosURL(ByVal PartialURL As String, ByVal Links As HtmlElementCollection) As String
        Dim Elem As HtmlElement
        Dim n, ti As Short

        Try

            PartialURL = Trim(PartialURL)
            If Right(PartialURL, 3) <> "..." Then Return PartialURL
            PartialURL = Left(PartialURL, Len(PartialURL) - 3)
            For Each Elem In Links
                ti = InStr(Elem.OuterHtml, PartialURL, CompareMethod.Text)
                If ti Then
                    n = InStr(ti + 1, Elem.OuterHtml, """", CompareMethod.Text)
                    If n Then Return Mid(Elem.OuterHtml, ti, n - ti)
                End If
            Next
            ' If no anchor holds the prefix, the shown URL is returned with its dots removed.
            Return PartialURL
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Organic results are numbered lines after a " Search Results " line. The first line after
    ''' each holds the description and the second holds the URL. Sponsored results come from anchors
    ''' with " id=SR" and from a block after a "sponsored links" line. Next page comes from the
    ''' first anchor whose text is exactly "Next".
    ''' </summary>
    Public Sub MammaParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)
        Dim n, j, x As Short
        Dim Title, Desc As String
        Dim LinkT As String
        Dim ClickL As String
        Dim L As Short
        Dim s As String
        Dim GetNext As String
        Dim LinkCount As Short = 0

        Dim elem As HtmlElement
        Dim StartLine As Short
        Dim qUote As String

        'Find Start
        Try


            Title = ""
            Desc = ""
            ClickL = "" : LinkT = ""
            qUote = """"
            ' If no line contains " Search Results ", StartLine ends at UBound + 1, past the last
            ' line.
            While StartLine < UBound(Lines) AndAlso InStr(Lines(StartLine), " Search Results ", CompareMethod.Text) = 0
                StartLine += 1
            End While
            StartLine += 1

            ' The organic loop stops at PageSize results, at a second "  Search Results " line
            ' (two leading spaces), or at a "sponsored links" line.
            While (StartLine < UBound(Lines) - 3) And (LinkCount < PageSize) AndAlso _
             (InStr(Lines(StartLine), "  Search Results ", CompareMethod.Text) = 0) AndAlso (InStr(Lines(StartLine), "sponsored links", CompareMethod.Text) = 0)
                While StartLine < UBound(Lines) - 1 AndAlso Len(Trim(Lines(StartLine))) = 0
                    StartLine += 1
                End While
                L = HasMammaNumberStart(Lines(StartLine))
                While (StartLine < UBound(Lines) - 1) And (L = 0)
                    StartLine += 1
                    L = HasMammaNumberStart(Lines(StartLine))
                End While
                If L > 0 Then
                    ' Removes the number and its separator but keeps the following space: "3. Foo"
                    ' gives L = 2 and the title " Foo". The comparison against anchor text below
                    ' trims it.
                    Title = Microsoft.VisualBasic.Right$(Lines(StartLine), Len(Lines(StartLine)) - L)
                    Desc = Lines(StartLine + 1)
                    ClickL = Lines(StartLine + 2)
                    L = InStr(ClickL, " [", CompareMethod.Binary)
                    If L Then ClickL = Left(ClickL, L - 1)
                    L = InStr(ClickL, " " & Left(ClickL, 8), CompareMethod.Binary)
                    If L Then ClickL = Left(ClickL, L - 1)
                    L = InStr(ClickL, "...", CompareMethod.Binary)
                    ' A truncated URL is replaced with the URL of the anchor whose text equals the
                    ' title, ignoring case. If no anchor matches, the truncated text is kept.
                    If L Then
                        For Each elem In Links
                            If String.Compare(Trim(Title), elem.OuterText, True) = 0 Then
                                ClickL = GetStdURL(elem.OuterHtml, Nothing)
                                Exit For
                            End If
                        Next
                    End If
                    ClickL = GroomURL(ClickL)
                    InspectURL("Mamma", ClickL)
                    ' The "?partner=" cut comes after GroomURL and InspectURL, so those calls see
                    ' the full query.
                    L = InStr(ClickL, "?partner=", CompareMethod.Text)
                    If L Then ClickL = Left(ClickL, L - 1)
                    ParseResults.Add(New ParsedLink(False, Title, Desc, ClickL, Nothing), , , )
                    LinkCount += 1
                End If

                ' Advances by three even when no numbered line was found, so the loop conditions
                ' end the scan.
                StartLine += 3

            End While

            For Each elem In Links

                If InStr(elem.OuterHtml, " id=SR", CompareMethod.Text) Then
                    Title = elem.OuterText
                    Desc = ""
                    ClickL = ExtractLink(elem.OuterHtml, True)

                    ' Reuses StartLine, so the search for "sponsored links" below starts where
                    ' this loop stopped: UBound + 1 after a full pass, or on the matching line.
                    ' Line index 0 is never checked.
                    For StartLine = 1 To UBound(Lines) ' Start after constrution links?
                        ' Looks for a line such as "abc.com Foo - Bar". The text before the title
                        ' must appear, via NeutralLink, in the anchor's HTML. The description is
                        ' then what follows " - ": 17 - 8 - 3 - 3 = 3 characters, which gives
                        ' "Bar".
                        L = InStr(Lines(StartLine), " " & Title & " - ", CompareMethod.Text)
                        If L Then
                            s = NeutralLink(Left$(Lines(StartLine), L - 1), False)
                            If InStr(elem.OuterHtml, s, CompareMethod.Text) Then
                                Desc = Microsoft.VisualBasic.Right$(Lines(StartLine), Len(Lines(StartLine)) - L - Len(Title) - 3)
                                Exit For
                            End If
                        End If
                    Next

                    If Desc = "" Then Desc = Title

                    ParseResults.Add(New ParsedLink(True, Title, Desc, ClickL, Nothing), , , )

                End If
            Next

            'sponsord links format unknown

            While (StartLine < UBound(Lines) - 3) AndAlso (InStr(Lines(StartLine), "sponsored links", CompareMethod.Text) = 0)
                StartLine += 1
            End While


            ' Each entry takes two lines. The first line has as many leading characters removed as
            ' the URL line below it is long, and the rest is split at " - ". For "abc.comFoo -
            ' Bar" over "abc.com", the title is "Foo" and the description is "Bar". The block ends
            ' at the first empty line.
            If (StartLine < UBound(Lines) - 3) AndAlso (InStr(Lines(StartLine), "sponsored Links", CompareMethod.Text)) Then
                StartLine += 1
                While (StartLine < UBound(Lines)) AndAlso (Len(Lines(StartLine)) > 0)
                    Title = Lines(StartLine)
                    ClickL = Lines(StartLine + 1)
                    Title = Trim(Microsoft.VisualBasic.Right$(Title, Len(Title) - Len(ClickL)))
                    L = InStr(Title, " - ", CompareMethod.Binary)
                    If L Then
                        Desc = Trim(Microsoft.VisualBasic.Right$(Title, Len(Title) - L - 2))
                        Title = Left(Title, L - 1)
                    End If
                    ParseResults.Add(New ParsedLink(True, Title, Desc, ClickL, Nothing), , , )
                    StartLine += 2
                End While
            End If

            'Search for NextPage link
            BrowserURL = Nothing
            For Each elem In Links

                If elem.OuterText = "Next" Then
                    ' Falls back to single quotes when the anchor HTML has no double quote. Unlike
                    ' the Lycos parsers, no host prefix is added.
                    L = InStr(elem.OuterHtml, """", CompareMethod.Text)
                    If L = 0 Then
                        qUote = "'"
                        L = InStr(elem.OuterHtml, qUote, CompareMethod.Text)
                    End If
                    If L Then
                        L += 1
                        x = InStr(L, elem.OuterHtml, qUote, CompareMethod.Text) ' assume '
                        If x > L Then BrowserURL = Mid$(elem.OuterHtml, L, x - L) : BrowserURL = BrowserURL.Replace("amp;", "")
                    End If
                    Exit For
                End If
            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub


    ''' <summary>
    ''' Returns the position of the first "." (or of the first space when there is no dot) if the
    ''' text before it is numeric, and otherwise 0. "12. Title" gives 3, "Title. x" gives 0, and a
    ''' leading "." gives 0 because IsNumeric("") is False. "3.5 GHz" also gives 2.
    ''' </summary>
    Private Function HasMammaNumberStart(ByVal Line As String) As Short

        Dim n As Short

        Try

            n = InStr(Line, ".", CompareMethod.Binary)
            If n = 0 Then n = InStr(Line, " ", CompareMethod.Binary)
            If n > 0 Then
                If IsNumeric(Left$(Line, n - 1)) Then Return n
            End If
            Return 0

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return 0
        End Try

    End Function

End Class
