Imports System.Windows.Forms

Partial Public Class Parsers

    Public Sub LiveSearchParser1(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, _
    ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)

        'Live Search is pretty different from the rest of the bunch

        Try

            Dim PI, I As Short, ResultCount As Short = 0
            Dim CurrentHREF As String, TargetArray() As String
            Dim LinkElement As HtmlElement
            Dim ScanStartLink, LinkLimit As Short
            Dim J, K, QLoc As Short
            Dim QuoteChar As String
            Dim CurrentTitle, CurrentDesc As String

            CurrentTitle = ""
            CurrentDesc = ""
            ScanStartLink = 12
            QuoteChar = Chr(34)

            'Find the start of the result
            'Because of Asp this could be anywhere, so we look for it.
            I = 0
            Do While I < UBound(Lines) - 1
                If Len(Trim(Lines(I))) = 0 Then
                    ' The header line has to be longer than 7 characters, so a line holding only
                    ' "Results" does not count as the start.
                    If Len(Lines(I + 1)) > 7 Then
                        If UCase(Left(Lines(I + 1), 7)) = "RESULTS" Then
                            I += 1 'no need to reparse that line
                            Exit Do
                        End If
                    End If
                End If
                I += 1
            Loop

            ' If no header was found, or it sits within the last 12 lines, scanning starts from
            ' the first line.
            If I > UBound(Lines) - 12 Then
                'A just in case there aren't many lines
                I = 0
            End If

            'Zero in on the first plausable result link
            LinkLimit = CShort(Min(50, Links.Count))
            Do While ScanStartLink > 1
                ' Each pass restarts one index lower, so the search grows back from index 12
                ' toward 2, one link at a time, until a valid result link is hit.
                For PI = ScanStartLink To LinkLimit - 1
                    LinkElement = Links(PI)
                    If ValidLiveSearchResult(LinkElement) Then Exit Do
                Next PI
                If PI < LinkLimit Then Exit Do 'We found one
                ScanStartLink -= 1
            Loop

            ' PI stops below LinkLimit only at a result link.
            If PI < LinkLimit Then

                ' Results must be consecutive links, so the first link that is neither a result
                ' nor a cached-page link ends the list.
                Do While PI < Links.Count

                    LinkElement = Links(PI)

                    'Skip Cached links
                    If InStr(LinkElement.OuterText, "Cached page", CompareMethod.Text) = 0 Then
                        If Not ValidLiveSearchResult(LinkElement) Then Exit Do

                        CurrentTitle = Trim(LinkElement.OuterText)
                        CurrentHREF = ExtractLink(LinkElement.OuterHtml, True)
                        CurrentDesc = GetLiveSearchDesc(I, Lines, CurrentTitle)
                        CurrentHREF = GroomURL(CurrentHREF)
                        InspectURL("Yahoo", CurrentHREF)

                        ParseResults.Add(New ParsedLink(False, CurrentTitle, CurrentDesc, CurrentHREF, Nothing))
                        ResultCount += 1
                    End If

                    PI += 1
                Loop

            End If

            'Look for aside results
            For Each LinkElement In Links

                If InStr(LinkElement.OuterHtml, "<A class=sc_cbti", CompareMethod.Text) Then

                    CurrentTitle = LinkElement.OuterText
                    CurrentDesc = ""
                    CurrentHREF = ""
                    If InStr(CurrentTitle, vbCrLf) Then

                        TargetArray = Split(CurrentTitle, vbCrLf)
                        CurrentTitle = Trim(TargetArray(0))

                        If InStr(CurrentTitle, "Sponsored sites", CompareMethod.Text) Then
                            ' "Sponsored sites" is 15 characters, so this drops it from the front
                            ' of the title.
                            CurrentTitle = Right(CurrentTitle, Len(CurrentTitle) - 15)
                        End If

                        J = InStr(CurrentTitle, "- ")
                        ' A dash within the first 10 characters is kept as part of the title; a
                        ' later "- " cuts the title before it.
                        If J > 10 Then CurrentTitle = Left(CurrentTitle, J - 1)
                        If UBound(TargetArray) > 0 Then CurrentDesc = Trim(TargetArray(1))

                        CurrentHREF = ExtractLink(LinkElement.OuterHtml, True)

                    End If

                    ' A sponsored link with no line break is still added, with its whole text as
                    ' title and an empty description and address.
                    ParseResults.Add(New ParsedLink(True, CurrentTitle, CurrentDesc, CurrentHREF, Nothing))

                End If

            Next

            'Finding the next page link if it exists and THIS IS VERY IMPORTANT (grin)
            'Unlike some of the other search engines, Live Search always appears to have a next page
            ' - if it is the last page, you can page beyond it and it simply returns a blank page.
            BrowserURL = Nothing ' so it is a valid test for the finished state
            For Each LinkElement In Links
                ' The text must equal "Next" exactly, and only the first such link is used.
                If LinkElement.OuterText = "Next" Then

                    K = InStr(LinkElement.OuterHtml, "href=" & Chr(34), CompareMethod.Text)
                    If K = 0 Then
                        ' QuoteChar stays a double quote unless only a single-quoted href is found.
                        QuoteChar = Chr(39)
                        K = InStr(LinkElement.OuterHtml, "href='", CompareMethod.Text)
                    End If

                    If K Then
                        ' The 6 characters of href plus its quote are skipped, so K points at the
                        ' first character of the address; for example, a match at 10 means the
                        ' address starts at 16.
                        K = K + 6
                        QLoc = InStr(K, LinkElement.OuterHtml, QuoteChar, CompareMethod.Text)
                        ' This needs at least one character between the quotes.
                        If QLoc > K Then
                            'by default, Live Search appends the search terms
                            '  so we don't need keep track of them here
                            BrowserURL = "http://search.live.com" & Mid(LinkElement.OuterHtml, K, QLoc - K)
                            ' Removing "amp;" turns each "&amp;" in the markup into a plain "&".
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next LinkElement

        Catch ex As Exception
            ' On error the results added so far stay in ParseResults, and BrowserURL keeps
            ' whatever value it held at that point.
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Function ValidLiveSearchResult(ByVal Element As HtmlElement) As Boolean
        Try
            ' A result link must carry "ID=SERP," and visible text, and must not point at the
            ' engine's own sites or use an href starting with "/".
            If InStr(Element.OuterHtml, "ID=SERP,", CompareMethod.Text) = 0 OrElse _
                Trim(Element.OuterText) = Nothing OrElse _
                InStr(Element.OuterHtml, "live.com", CompareMethod.Text) OrElse _
                InStr(Element.OuterHtml, "msn.com", CompareMethod.Text) OrElse _
                InStr(Element.OuterHtml, "hotmail.com", CompareMethod.Text) OrElse _
                InStr(Element.OuterHtml, "href=" & Chr(34) & "/", CompareMethod.Text) Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        ' This is reached only after an exception, so any error counts as not a result.
        Return False
    End Function

    ''' <summary>
    ''' Matching ignores case and also accepts the "Results" header glued to the front of the title;
    ''' if the title is not found, Line is left unchanged and Nothing is returned.
    ''' </summary>
    Private Function GetLiveSearchDesc(ByRef Line As Short, ByVal Lines() As String, ByRef TargetTitle As String) As String

        'When the title is found, Line is moved past its description

        Try

            Dim I As Integer = Line
            Dim CurrDesc As String = ""
            Dim TargetTitleU As String = UCase(TargetTitle)

            Do Until I >= UBound(Lines) - 1 OrElse UCase(Trim(Lines(I))) = TargetTitleU _
            OrElse UCase(Trim(Lines(I))) = "RESULTS" & TargetTitleU
                I += 1
            Loop

            If I < UBound(Lines) AndAlso (UCase(Trim(Lines(I))) = TargetTitleU _
            OrElse UCase(Trim(Lines(I))) = "RESULTS" & TargetTitleU) Then
                ' This skips the title and its description line, so the next search starts after
                ' them.
                Line = I + 2
                Return Lines(I + 1)
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return Nothing

    End Function

    Public Sub LiveSearchParser2(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, _
    ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)

        Try

            Dim I, J As Short, ResultCount As Short = 0, ParseNode As HtmlElement
            Dim TargetArray() As String, SB As String
            Dim CurrentTitle As String, CurrentDesc As String
            Dim CurrentHREF As String
            Dim CheckAutoCorrect, Found As Boolean
            Found = False
            Dim LastResult_Title As Short = 0
            Dim TStart, TEnd As Short

            CheckAutoCorrect = True

            CurrentTitle = ""
            CurrentDesc = ""
            Dim QuoteChar As String = Chr(34)

            I = 2
            Do While I < UBound(Lines) - 3 And Not Found
                I += 1

                If InStr(Lines(I), "results", CompareMethod.Text) AndAlso InStr(Lines(I), " of ", CompareMethod.Text) Then

                    SB = Trim(Lines(I))
                    Dim TI As Short = InStr(SB, "-", CompareMethod.Text)
                    If TI Then

                        Dim StartText, TEndText As String
                        Dim OfPos As Short

                        StartText = Trim(Left(SB, TI - 1))
                        OfPos = InStr(TI + 1, SB, " of ", CompareMethod.Text)
                        If OfPos Then

                            TEndText = Mid(SB, TI + 1, OfPos - TI - 1)

                            If IsNumeric(StartText) And IsNumeric(TEndText) Then
                                'Typically, Live Search will replace the PageSize if that page has less records
                                TStart = CShort(Val(StartText))
                                TEnd = CShort(Val(TEndText))
                                ' PageSize is replaced only when the span is between 10 and 100.
                                If TEnd - TStart > 9 And TEnd - TStart < 101 Then
                                    PageSize = TEnd - TStart
                                End If
                            End If

                        End If

                    End If

                End If

                If Uri.IsWellFormedUriString(Lines(I), UriKind.Absolute) OrElse InStr(Lines(I), "cached page", CompareMethod.Text) OrElse UCase(Left(Lines(I), 4)) = "WWW." Then

                    'The candidate result line may be written out in the form:
                    'www.host.com/files/subfolder/filename.ext (filesize) - date
                    LastResult_Title = CShort(Max(0, I - 3))
                    Found = True
                    Exit Do

                End If

            Loop

            'Looking for results in post
            If Found Then
                'Typically, we find the title starting 2 lines before the URL.

                Do While Found AndAlso (I < UBound(Lines) - 3 And ResultCount < PageSize) _
                AndAlso InStr(Lines(I), "Pagination", CompareMethod.Text) = 0 _
                AndAlso InStr(Lines(I), "Related searches", CompareMethod.Text) = 0

                    CurrentHREF = Lines(I)
                    ' The gap between this address line and the previous result's address line
                    ' tells the layout: 3 or more than 5 means title two lines up and description
                    ' one line up, 2 means no description, 4 means title three lines up, and 5
                    ' means a description over two lines.
                    If I - LastResult_Title = 3 Or I - LastResult_Title > 5 Then
                        'case the title is on a a line by itself
                        CurrentTitle = Lines(Max(0, I - 2))
                        CurrentDesc = Lines(I - 1)
                    ElseIf I - LastResult_Title = 2 Then
                        'case there is no description.
                        CurrentTitle = Lines(I - 2)
                        CurrentDesc = CurrentTitle
                    ElseIf I - LastResult_Title = 4 Then
                        'A normal result returning
                        CurrentTitle = Lines(I - 3)
                        If InStr(Lines(I - 1), " · ") Then
                            CurrentDesc = Lines(I - 2)
                        Else
                            CurrentDesc = Trim(Lines(I - 2)) & " " & Lines(I - 1)
                        End If
                    ElseIf I - LastResult_Title = 5 Then
                        'case a long description occurring over two lines
                        CurrentTitle = Lines(I - 4)
                        CurrentDesc = Trim(Lines(I - 3))
                        If InStr(Lines(I - 2), " · ") = 0 Then
                            CurrentDesc += " " & Lines(I - 2)
                        End If
                        If InStr(Lines(I - 1), " · ") = 0 Then
                            CurrentDesc += " " & Lines(I - 1)
                        End If
                    End If

                    If CheckAutoCorrect Then
                        'The first title may carry the "Results" header in front of it

                        CheckAutoCorrect = False

                        If UCase(Left(CurrentTitle, 7)) = "RESULTS" Then
                            ' This drops the 7 characters of "RESULTS".
                            CurrentTitle = Right(CurrentTitle, Len(CurrentTitle) - 7)
                        Else
                            J = InStr(CurrentTitle, "...Results", CompareMethod.Text)
                            If J Then
                                ' "...Results" is 10 characters, so this keeps what follows it:
                                ' "Foo...ResultsBar" gives J = 4 and 16 - 4 - 9 = 3, so the result
                                ' is "Bar".
                                CurrentTitle = Right(CurrentTitle, Len(CurrentTitle) - J - 9)
                            End If
                        End If
                    End If

                    ' The address shown on the page ends at the first " · " separator.
                    J = InStr(CurrentHREF, " · ")
                    If J Then
                        CurrentHREF = Left(CurrentHREF, J - 1)
                    End If

                    J = InStr(CurrentHREF, "...")
                    If J Then
                        'The shown address is shortened, so strip the "..." and
                        'take the full href from the link element with the same title

                        CurrentHREF = Left(CurrentHREF, Len(CurrentHREF) - 3)

                        For Each ParseNode In Links
                            If String.Compare(CurrentTitle, ParseNode.OuterText, True) = 0 Then
                                ' The full href runs from the shortened address up to the next
                                ' double quote; the first link with a matching title ends the
                                ' search even if the address is not in it.
                                J = InStr(ParseNode.OuterHtml, CurrentHREF, CompareMethod.Text)
                                If J Then
                                    Dim K As Short
                                    K = InStr(J + 1, ParseNode.OuterHtml, Chr(34), CompareMethod.Text)
                                    If K Then
                                        CurrentHREF = Mid(ParseNode.OuterHtml, J, K - J)
                                    End If
                                End If
                                Exit For
                            End If
                        Next

                    End If

                    CurrentHREF = GroomURL(CurrentHREF)
                    InspectURL("LiveSearch", CurrentHREF)
                    ResultCount += 1
                    ParseResults.Add(New ParsedLink(False, CurrentTitle, CurrentDesc, CurrentHREF, Nothing))

                    ' The next result's layout is measured from this address line.
                    LastResult_Title = I

                    I += 1
                    ' A "Show more results from" line is skipped and counted in the gap to the
                    ' next result.
                    If InStr(Lines(I), "Show more results from ", CompareMethod.Text) Then
                        LastResult_Title = LastResult_Title + 1
                        I += 1
                    End If

                    'Move on to the next result line
                    Found = False
                    ' If no further address line is found, Found stays False and the outer loop
                    ' ends.
                    Do While I < UBound(Lines) - 3 And Not Found
                        I += 1
                        If Uri.IsWellFormedUriString(Lines(I), UriKind.Absolute) OrElse InStr(Lines(I), "cached page", CompareMethod.Text) OrElse UCase(Left(Lines(I), 4)) = "WWW." Then Found = True
                    Loop

                Loop

                '''''''''''''''''''''''''''''''' ASIDE CODE
                'Look for aside results

                For Each ParseNode In Links

                    ' Sponsored results are collected only when at least one result line was found
                    ' above.
                    If InStr(ParseNode.OuterHtml, "<A class=sc_cbti", CompareMethod.Text) Then

                        CurrentTitle = ParseNode.OuterText
                        CurrentDesc = ""
                        CurrentHREF = ""
                        If InStr(CurrentTitle, vbCrLf) Then

                            TargetArray = Split(CurrentTitle, vbCrLf)
                            CurrentTitle = Trim(TargetArray(0))

                            If InStr(CurrentTitle, "Sponsored sites", CompareMethod.Text) Then
                                CurrentTitle = Right(CurrentTitle, Len(CurrentTitle) - 15)
                            End If

                            J = InStr(CurrentTitle, "- ")
                            If J > 10 Then CurrentTitle = Left(CurrentTitle, J - 1)
                            If UBound(TargetArray) > 0 Then CurrentDesc = Trim(TargetArray(1))

                            CurrentHREF = ExtractLink(ParseNode.OuterHtml, True)

                        End If

                        ParseResults.Add(New ParsedLink(True, CurrentTitle, CurrentDesc, CurrentHREF, Nothing))

                    End If

                Next

                '''''''''''''''''' ASIDE CODE '''''''''''''''''

            End If

            'Finding the next page link if it exists and THIS IS VERY IMPORTANT (grin)
            'Unlike some of the other search engines, Live Search always appears to have a next page
            ' - if it is the last page, you can page beyond it and it simply returns a blank page.
            BrowserURL = Nothing ' so it is a valid test for the finished state
            For Each ParseNode In Links
                If ParseNode.OuterText = "Next" Then

                    J = InStr(ParseNode.OuterHtml, "href=" & Chr(34), CompareMethod.Text)
                    If J = 0 Then
                        QuoteChar = Chr(39)
                        J = InStr(ParseNode.OuterHtml, "href='", CompareMethod.Text)
                    End If

                    If J Then
                        J = J + 6
                        Dim QuoteLoc As Short = InStr(J, ParseNode.OuterHtml, QuoteChar, CompareMethod.Text)
                        If QuoteLoc > J Then
                            'by default, Live Search appends the search terms
                            '  so we don't need keep track of them here
                            BrowserURL = "http://search.live.com" & Mid(ParseNode.OuterHtml, J, QuoteLoc - J)
                            BrowserURL = BrowserURL.Replace("amp;", "")
                        End If
                    End If
                    Exit For
                End If
            Next ParseNode

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    '--------------------- LINE PROCESSOR -----------------------

    Private Function ClipLine(ByVal InString) As String
        'removes a leading http:// or https:// (the result is upper case)
        Try
            InString = UCase(InString)
            If Left(InString, 7) = "HTTP://" Then
                Return Right(InString, Len(InString) - 7)
            ElseIf Left(InString, 8) = "HTTPS://" Then
                Return Right(InString, Len(InString) - 8)
            Else
                Return InString
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

    'Returns the text after a "<CITE>" or "<CITE>- " up to the "</CITE>"
    Private Function CiteURL(ByVal InHTML) As String

        Dim StartPos, EndPos As Short
        Try
            ' Positions come from an upper-case copy but the text is cut from InHTML, so the
            ' returned address keeps its case. 8 and 6 are the lengths of "<CITE>- " and "<CITE>".
            StartPos = InStr(UCase(InHTML), "<CITE>- ", CompareMethod.Binary)
            If StartPos Then StartPos = StartPos + 8
            If StartPos = 0 Then
                'Try again - older Live Search replies didn't seem to have the - set
                StartPos = InStr(UCase(InHTML), "<CITE>", CompareMethod.Binary)
                If StartPos Then StartPos = StartPos + 6
            End If
            If StartPos Then
                EndPos = InStr(StartPos, UCase(InHTML), "</CITE>", CompareMethod.Binary)
                If EndPos Then
                    Return Mid(InHTML, StartPos, EndPos - StartPos)
                End If 'EndPos was zero... return nothing
            End If 'StartPos was zero... return nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

#Region "  Lycos  "

    Public Sub LycosParser(ByRef ParseResults As Collection, ByRef BrowserURL As String, ByVal InitURL As String, _
    ByVal PageSize As Short, ByVal Lines() As String, ByVal Links As HtmlElementCollection)

        ' The second parser gets the BrowserURL the first one started from, since the first may
        ' change it.
        Dim TempURL As String = BrowserURL
        Try

            'If the new lycos handler doesn't work, go back to the older one
            LycosParser1(ParseResults, BrowserURL, InitURL, PageSize, Lines, Links)
            ' Count covers the whole collection, so the fallback runs only when it was empty
            ' before and LycosParser1 added nothing.
            If ParseResults.Count = 0 Then
                BrowserURL = TempURL
                LycosParser2(ParseResults, BrowserURL, InitURL, PageSize, Lines, Links)
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try


    End Sub

#End Region

End Class
