Imports System.Windows.Forms

Partial Public Class Parsers

#Region "URL Tools"

    Private Function ExtractLink(ByVal OuterHTML As String, Optional ByVal DeAmp As Boolean = True) As String
        '* Purpose : Parses a webpage link from the OuterHTML string returned in the Link element
        '             collection of the Document object from the WebBrowser control
        '             Typically used for trapping and translating links so that pages can be
        '             opened with a call to Navigate

        Dim StartP As Integer
        Dim EndP As Integer
        Dim Output As String = ""
        Dim stop_char As String
        stop_char = Chr(34)
        Try
            StartP = InStr(OuterHTML, "href=" & stop_char, CompareMethod.Text)


            ' Falls back to a single-quoted href when no double-quoted one is found.
            If StartP = 0 Then
                stop_char = Chr(39)
                StartP = InStr(OuterHTML, "href=" & stop_char, CompareMethod.Text)
            End If
            If StartP <> 0 Then
                ' Skips the six characters of href plus its opening quote. The value is read up to
                ' the same quote character that opened it.
                StartP = StartP + 6


                EndP = InStr(StartP, OuterHTML, stop_char, CompareMethod.Text)
                ' An empty href ("") leaves Output as "". The whole OuterHTML is returned only
                ' when an exception occurs.
                If EndP > StartP Then
                    Output = Mid(OuterHTML, StartP, EndP - StartP)
                    ' Dropping "amp;" turns "&amp;" into "&".
                    If DeAmp = True Then Output = Output.Replace("amp;", "")
                End If
            End If


            Return Output

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return OuterHTML

    End Function

    Private Function NeutralLink(ByVal URL As String, ByVal ZapSpaces As Boolean) As String
        '* Purpose : Returns a reference URL for link comparisons

        Try
            URL = Trim(URL)
            URL = URL.Replace("amp;", "") ' clip ampersand separator
            '
            ' Check for escape codes
            '
            For i As Integer = 1 To 4
                If InStr(URL, "%", CompareMethod.Binary) = 0 Then Exit For
                URL = ReplacePercentChars(URL)
            Next
            '
            If ZapSpaces = True Then URL = URL.Replace(" ", "+") ' replace spaces with +
            '
            Return StripAllLinkPrefix(URL)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return URL

    End Function

    Private Function HasURL(ByVal TestString As String, Optional ByVal KeyWord As String = Nothing) As Boolean
        '* Purpose : Tests for a link URL.
        '             If KeyWord is supplied, it is tested as well
        Try

            ' Len(Nothing) is 0, so an omitted or empty KeyWord skips this test.
            If Len(KeyWord) > 0 AndAlso InStr(TestString, KeyWord, CompareMethod.Text) <> 0 Then Return True

            '
            ' General link
            '
            If InStr(TestString, "http:", CompareMethod.Text) <> 0 Then Return True
            If InStr(TestString, "https:", CompareMethod.Text) <> 0 Then Return True
            If InStr(TestString, "www.", CompareMethod.Text) <> 0 Then Return True
            ' Steps i = 1, 5, 9, 13, 17 over the packed list. Each Mid slice is a four-character
            ' suffix: ".com", ".org", ".net", ".gov", ".mil".
            For i As Int16 = 1 To Len(DomainEnds) - 3 Step 4
                If InStr(TestString, Mid(DomainEnds, i, 4), CompareMethod.Text) <> 0 Then Return True
            Next
            Return False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return False
        End Try

    End Function

    Private Function GetStdURL(ByVal OuterHTML As String, Optional ByVal TargetURL As String = Nothing) As String
        '* Purpose : Fetches the target URL in form suitable to Navigate. 

        Dim StartP As Int16
        Dim EndP As Int16
        Try

            ' VB compares Nothing as "", so an empty TargetURL also takes the href branch.
            If TargetURL <> Nothing Then ' fetch specific URL
                ' With a TargetURL the result begins at that text, not after href=". It runs up to
                ' the next double quote.
                StartP = InStr(OuterHTML, TargetURL, CompareMethod.Text)
            Else
                StartP = InStr(OuterHTML, "href=" & Chr(34), CompareMethod.Text)
                If StartP <> 0 Then StartP = StartP + 6 ' length of href=" string
            End If

            If StartP <> 0 Then
                EndP = InStr(StartP, OuterHTML, Chr(34), CompareMethod.Binary)
                If EndP > StartP Then Return Mid(OuterHTML, StartP, EndP - StartP).Replace("&amp;", "&")
            End If
            Return Nothing ' no URL

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    Public Function GroomURL(ByVal URL As String) As String
        '* Purpose : Decodes ampersands and removes the http:// prefix from the URL

        Dim Output As String = ""
        Try

            Output = Trim(URL)
            If Len(Output) = 0 Then Return Output

            '
            ' Replace ampersand encoding
            '
            Output = Output.Replace("&amp;", "&")

            Return StripLinkPrefix(Output)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return Output

    End Function

    Public Function StripLinkPrefix(ByVal URL As String) As String
        '* Purpose : To eliminate various prefix patterns from a URL to get the bare host
        '             Handles http://, https://, etc...
        '           Returns complete URL if passed URL is bad

        StripLinkPrefix = ""
        Try
            StripLinkPrefix = Trim(URL)
            If Len(StripLinkPrefix) = 0 Then Return StripLinkPrefix


            If Right(StripLinkPrefix, 1) = "/" Then StripLinkPrefix = Trim(Left(StripLinkPrefix, Len(StripLinkPrefix) - 1))
            If InStr(URL, "http://", CompareMethod.Text) = 1 Then Return Right(StripLinkPrefix, Len(StripLinkPrefix) - 7)
            If InStr(URL, "https://", CompareMethod.Text) = 1 Then Return Right(StripLinkPrefix, Len(StripLinkPrefix) - 8)
            If InStr(URL, "http:", CompareMethod.Text) = 1 Then Return Right(StripLinkPrefix, Len(StripLinkPrefix) - 5)
            If InStr(URL, "https:", CompareMethod.Text) = 1 Then Return Right(StripLinkPrefix, Len(StripLinkPrefix) - 6)
            If InStr(URL, "http", CompareMethod.Text) = 1 AndAlso Not (Mid(URL, 5, 1) Like "[A-Za-z0-9.-]") Then Return Right(StripLinkPrefix, Len(StripLinkPrefix) - 4)
            If InStr(URL, "https", CompareMethod.Text) = 1 AndAlso Not (Mid(URL, 6, 1) Like "[A-Za-z0-9.-]") Then Return Right(StripLinkPrefix, Len(StripLinkPrefix) - 5)

            Return StripLinkPrefix

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return StripLinkPrefix

    End Function

    Public Function StripAllLinkPrefix(ByVal URL As String) As String
        ' Strips a link url for db storage and matching
        '  www.   
        '  http://
        '  http://www.
        '  www.www.
        '  ww2.
        '  www2.

        Try
            URL = Trim(URL)
            If InStr(URL, "http://", CompareMethod.Text) = 1 Then URL = Right(URL, Len(URL) - 7)
            If InStr(URL, "https://", CompareMethod.Text) = 1 Then URL = Right(URL, Len(URL) - 8)
            If InStr(URL, "http:", CompareMethod.Text) = 1 Then URL = Right(URL, Len(URL) - 5)
            If InStr(URL, "https:", CompareMethod.Text) = 1 Then URL = Right(URL, Len(URL) - 6)

            If InStr(URL, "http", CompareMethod.Text) = 1 AndAlso Not (Mid(URL, 5, 1) Like "[A-Za-z0-9.-]") Then Return Right(URL, Len(URL) - 4)
            If InStr(URL, "https", CompareMethod.Text) = 1 AndAlso Not (Mid(URL, 6, 1) Like "[A-Za-z0-9.-]") Then Return Right(URL, Len(URL) - 5)
            '
            ' Handle www multi-site prefixes
            '   Covers...
            '       www.www. ... ww2. ... www2.
            '
            If InStr(URL, "www.", CompareMethod.Text) = 1 _
                Or ((InStr(URL, "ww", CompareMethod.Text) = 1) And IsNumeric(Mid(URL, 3, 1)) And (Mid(URL, 4, 1) = ".")) Then
                URL = Right(URL, Len(URL) - 4)
            End If

            If InStr(URL, "wwww.", CompareMethod.Text) = 1 _
                Or ((InStr(URL, "www", CompareMethod.Text) = 1) And IsNumeric(Mid(URL, 4, 1)) And (Mid(URL, 5, 1) = ".")) Then
                ' Removes a five-character "wwww." or "wwwN." prefix, e.g. "www2.site.com" becomes
                ' "site.com". This runs after the four-character block, so the two checks see the
                ' string in sequence.
                URL = Right(URL, Len(URL) - 5)
            End If

            Return URL
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return URL

    End Function

    Private Function UnEscape(ByVal URL As String) As String ' replace Hex encodings with equivalent chars - to 4 levels
        Try

            '
            '   Convert escaped sequences 4 levels deep
            '
            For i As Integer = 1 To 4
                ' Returns as soon as no "%" remains, so fully decoded input is not scanned again.
                If InStr(URL, "%", CompareMethod.Binary) = 0 Then Return URL
                URL = ReplacePercentChars(URL)
            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return URL

    End Function

    Private Function ReplacePercentChars(ByVal Line As String) As String
        ' replaces %XX 2 digit Hex patterns with the equivalent char in URL escape sequences
        Dim i As Int16 = 0
        Dim Output As String = ""
        Dim Fetch As String
        Dim Decoded As Int16
        Try
            If Len(Trim(Line)) = 0 Then Return Output
            Do While i < Len(Line)
                i = i + 1
                Fetch = Mid(Line, i, 1) ' examine one char
                ' A "%" is only decoded when two more characters follow it. For "a%2", i=2 and
                ' Len=3, so 2 <= 1 fails and "%2" is copied unchanged.
                If i <= (Len(Line) - 2) Then
                    If Fetch = "%" Then ' test for possible Hex coding (3 char string %XX must be available)

                        Decoded = HexValue(Mid(Line, i + 1, 2))
                        ' HexValue gives -1 for non-hex pairs and 0 for "%00"; both fail this
                        ' test, so the "%" is kept as literal text and scanning goes on at the
                        ' next character.
                        If Decoded > 0 And Decoded < 256 Then ' if value - convert
                            Output = Output & Chr(Decoded)
                            i = i + 2 ' skip
                        Else
                            Output = Output & Fetch ' else pass
                        End If
                    Else
                        Output = Output & Fetch
                    End If
                Else
                    Output = Output & Fetch ' end pass
                End If
            Loop

            Return Output

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)

        End Try
        Return Nothing

    End Function

    Private Function HexValue(ByVal HexPair As String) As Int16 ' converts Hex String to integer value
        Try
            If Len(HexPair) = 2 AndAlso IsHex(Left(HexPair, 1)) AndAlso IsHex(Right(HexPair, 1)) Then '  Test that this is a valid 2 char hex string
                ' Two hex digits always decode to 0-255.
                Return Convert.ToInt16(HexPair, 16) ' decode 2 bytes hex string
            End If
        Catch ex As Exception
        End Try
        Return -1

    End Function

    Private Function IsHex(ByVal Digit As String) As Boolean
        ' tests whether supplied char is a valid Hex digit 0-9 A-F
        Try
            ' CompareMethod.Text makes lowercase a-f match as well. HexValue only passes single
            ' characters, never an empty string.
            Return InStr("1234567890ABCDEF", Digit, CompareMethod.Text) > 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False

    End Function
#End Region

#Region "UI Utilities"

    Public Sub DumpLinks(ByVal Document As HtmlDocument)

        Try
            DumpLinks(Document.Links)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Public Sub DumpLinks(ByVal Links As HtmlElementCollection)
        Dim i As Int16 = 0
        Try
            For Each Link As HtmlElement In Links
                i = i + 1
                Debug.WriteLine(vbCrLf & "Link " & i)
                Debug.WriteLine("Name: " & Link.Name)
                Debug.WriteLine("OuterText: " & Link.OuterText)
                Debug.WriteLine("OuterHtml: " & Link.OuterHtml & vbCrLf)
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Public Sub DumpLines(ByVal Lines() As String, Optional ByVal ShowLength As Boolean = False)
        '* Purpose : Sends array lines to the debug Output pane
        Try
            For i As Int16 = LBound(Lines) To UBound(Lines)
                If ShowLength = True Then
                    ' The index is zero-padded to three digits, e.g. 7 prints as "007".
                    Debug.WriteLine(Format(i, "000") & ": " & Lines(i) & "  (" & Len(Lines(i)) & ")")
                Else
                    Debug.WriteLine(Format(i, "000") & ": " & Lines(i))
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Public Sub InspectURL(ByVal Provider As String, ByVal URL As String)
        Dim Output As String = ""
        Try
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

#End Region


End Class
