''' <summary>
''' Builds advanced-search URLs for a fixed set of web search providers from one shared set of user
''' search options. Init stores the options collection, its key list and six lookup DataViews in the
''' fields every builder reads, so it has to run before AdvancedSearchURL. AdvancedSearchURL picks a
''' private builder by exact provider name and returns Nothing for any other name. Each builder
''' reads named entries from AdvancedParams (AllWords, AnyWords, ExactPhrase, NotWords, Domain,
''' LinksTo and others), joins words with PrepTerms, and turns filter choices into provider codes
''' through AdvancedParamValue, keyed by the provider name, dropping a filter whose code comes back
''' empty. Every builder catches its own exceptions, hands them to LogError and returns Nothing.
''' FillAdvancedURL and ReplaceConditionals form a separate template path: ReplaceConditionals keeps
''' or strips ###( ) blocks, then FillAdvancedURL fills ~~~Key placeholders.
''' </summary>
Public Class Adv
    ''Returns the current version number of this library
    Public Function CurrentVersion() As String
        ' Returns the literal "1.0"; the Catch branch, which logs and returns an empty string,
        ' follows the same error pattern as every other member here.
        Try
            CurrentVersion = "1.0"
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            CurrentVersion = ""
        End Try
    End Function

    ''Initializes the library
    '   AppPath = the application path for this application
    '   ShowErrors = whether to show errors to the user or not

    Public Function Init(ByVal AppPath As String, ByVal ShowErrors As Boolean, _
        ByVal AdvancedData As DataSet, ByVal Params As Collection, _
        ByVal ParamKeys As Collection, _
        ByVal Regions As DataView, ByVal Languages As DataView, _
        ByVal Ages As DataView, _
         ByVal Contents As DataView, ByVal Locations As DataView, _
         ByVal Formats As DataView) As Boolean
        ' Stores each argument in the field the URL builders read: AdvancedParams supplies the
        ' user's choices by key, AdvancedParamKeys lists the keys FillAdvancedURL substitutes, and
        ' the six DataViews are handed to AdvancedParamValue for code lookups. No argument is
        ' checked, so a Nothing collection is stored as is, and a builder that indexes it later
        ' lands in its own Catch and returns Nothing.
        Try
            sAppPath = AppPath
            bDisplayErrors = ShowErrors
            dsAdvanced = AdvancedData
            AdvancedParams = Params
            AdvancedParamKeys = ParamKeys
            dvRegions = Regions
            dvLanguages = Languages
            dvAges = Ages
            dvContents = Contents
            dvLocations = Locations
            dvFormats = Formats
            ' True only means the assignments ran; none of the stored values is validated here.
            Init = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Init = False
        End Try

    End Function
    ''Returns the search URL for the given provider and search terms

    Public Function AdvancedSearchURL( _
        ByVal Provider As String, ByVal PageSize As Int16) As String


        Try

            ' Provider must equal one of these names exactly as written, for example "ixQuick" or
            ' "LiveSearch"; an unmatched name falls out of the Select and reaches the Return
            ' Nothing below. Provider is also forwarded to the builder, which passes it on to
            ' AdvancedParamValue so the lookup returns that provider's codes.
            Select Case Provider
                Case "Alexa"
                    Return AlexaAdvancedURL(Provider, PageSize)
                Case "AltaVista"
                    Return AltaVistaAdvancedURL(Provider, PageSize)
                Case "AOL"
                    Return AOLAdvancedURL(Provider, PageSize)

                Case "Ask"
                    Return AskAdvancedURL(Provider, PageSize)

                Case "Clusty"
                    Return ClustyAdvancedURL(Provider, PageSize)

                Case "EntireWeb"
                    Return EntireWebAdvancedURL(Provider, PageSize)

                Case "Exalead"
                    Return ExaleadAdvancedURL(Provider, PageSize)

                Case "Ezilon"
                    Return EzilonAdvancedURL(Provider, PageSize)

                Case "GigaBlast"
                    Return GigaBlastAdvancedURL(Provider, PageSize)

                Case "Google"
                    Return GoogleAdvancedURL(Provider, PageSize)

                Case "ixQuick"
                    Return ixQuickAdvancedURL(Provider, PageSize)

                Case "Izito"
                    Return IzitoAdvancedURL(Provider, PageSize)

                Case "KillerInfo"
                    Return KillerInfoAdvancedURL(Provider, PageSize)

                Case "LiveSearch"
                    Return LiveSearchAdvancedURL(Provider, PageSize)

                Case "Lycos"
                    Return LycosAdvancedURL(Provider, PageSize)

                Case "Mamma"
                    Return MammaAdvancedURL(Provider, PageSize)

                Case "MetaCrawler"
                    Return MetaCrawlerAdvancedURL(Provider, PageSize)

                Case "Netscape"
                    Return NetscapeAdvancedURL(Provider, PageSize)


                Case "Search"
                    Return SearchAdvancedURL(Provider, PageSize)

                Case "WalHello"
                    Return WalHelloAdvancedURL(Provider, PageSize)

                Case "Yahoo"
                    Return YahooAdvancedURL(Provider, PageSize)


            End Select
        Catch ex As Exception
            ' Each builder catches and logs its own exceptions and returns Nothing, so a failing
            ' builder reaches the caller as Nothing through the Return above, not through this
            ' handler.
            LogError(ex, Nothing, Nothing)
        End Try

        ' Reached for an unknown provider name or after an exception, so callers have to treat
        ' Nothing as no URL.
        Return Nothing


    End Function

    ''' <summary>
    ''' Turns a URL template into a final URL in two passes. First ReplaceConditionals keeps or
    ''' removes each ###( ) block. Then every key in AdvancedParamKeys whose placeholder, "~~~" plus
    ''' the key, appears is replaced by that key's value from AdvancedParams; with AllWords =
    ''' "cats", the template "q=~~~AllWords" becomes "q=cats". Conditionals are resolved first, so a
    ''' placeholder inside a removed block disappears with the block instead of being filled.
    ''' </summary>
    Private Function FillAdvancedURL(ByVal URL As String) As String

        Try

            Dim CurrentPos As Int16
            Dim Key As String
            Dim KeyPos As String
            Dim Param As String

            Dim WorkURL As String
            ' If ReplaceConditionals fails it returns Nothing; InStr on a Nothing string returns
            ' 0, so no substitution is tried and Nothing comes back from this method.
            WorkURL = ReplaceConditionals(URL)
            ' Keys are applied in collection order and each pass replaces every occurrence, so a
            ' key that is the beginning of a longer key would match inside the longer placeholder
            ' if it came first.
            For Each key In AdvancedParamKeys
                KeyPos = "~~~" & key

                If InStr(WorkURL, KeyPos, CompareMethod.Text) <> 0 Then

                    ' CType turns the stored Object into a string; when that is Nothing,
                    ' String.Replace removes the placeholder entirely. All occurrences are
                    ' replaced, so a key used twice in the template is filled in both places.
                    WorkURL = WorkURL.Replace(KeyPos, CType(AdvancedParams(key), String))

                End If


            Next
            FillAdvancedURL = WorkURL
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            FillAdvancedURL = Nothing
        End Try
    End Function

    'Handles ###(AllWords|###(Region|Region=Japan))

    Private Function ReplaceConditionals(ByVal URL As String) As String

        ' Handles blocks of the form ###(rules|text) one at a time from the left. The rules are
        ' "~"-separated; the text replaces the whole block when RulesPass accepts the rules, and
        ' the block is removed otherwise. Trace: "a###(NB:AllWords|&x=1)b" gives "a&x=1b" when
        ' AllWords is set and "ab" when it is not.
        Try

            ' Positions are Int16, so a URL longer than 32767 characters makes CShort overflow;
            ' the exception lands in the Catch and the method returns Nothing.
            Dim StartPos As Int16
            Dim EndPos As Int16
            Dim Check As String
            Dim ConditionalText As String
            Dim Rules() As String
            Dim TrueText As String

            Dim WorkURL As String

            WorkURL = URL
            StartPos = CShort(InStr(WorkURL, "###(", CompareMethod.Binary))

            While StartPos <> 0
                ' The block ends at the first ")" after its opening. If no ")" follows, InStr
                ' gives 0, the test below is true, and the URL is returned with that block and any
                ' later ones left as they are.
                EndPos = CShort(InStr(StartPos + 1, WorkURL, ")", CompareMethod.Binary))
                If EndPos <= StartPos Then Return WorkURL

                ' Check is the whole block including "###(" and ")", kept as the exact text to
                ' replace later; for "###(NB:AllWords|&x=1)", which has 21 characters, Mid takes
                ' all 21.
                Check = Mid(WorkURL, StartPos, EndPos - StartPos + 1)

                ' Drops the four opening characters and the closing parenthesis: Mid from position
                ' 5 for Len - 5 = 16 characters leaves "NB:AllWords|&x=1".
                ConditionalText = Mid(Check, 5, Len(Check) - 5)
                ' StartPos is reused here for the position of "|" inside ConditionalText, which is
                ' 12 in the example; it is recomputed from the URL at the bottom of the loop. A
                ' block with no "|" stops all processing and returns the URL as it stands.
                StartPos = CShort(InStr(ConditionalText, "|", CompareMethod.Binary))
                If StartPos < 1 Then Return WorkURL
                ' Everything after the first "|" is the replacement text: Right with 16 - 12 = 4
                ' characters gives "&x=1", and Left with 11 characters gives the rule part
                ' "NB:AllWords".
                TrueText = Right(ConditionalText, Len(ConditionalText) - StartPos)
                ConditionalText = Left(ConditionalText, StartPos - 1)

                ' Several rules joined by "~" must all pass; for "NB:AllWords~IB:Region" the block
                ' is kept only when AllWords is set and Region is not.
                Rules = ConditionalText.Split(CChar("~"))

                If RulesPass(Rules, URL) Then
                    ' String.Replace swaps every occurrence of this exact block text, so identical
                    ' blocks elsewhere in the URL are resolved in the same pass.
                    WorkURL = WorkURL.Replace(Check, TrueText)

                Else
                    ' Replacing with a Nothing string removes the block from the URL.
                    WorkURL = WorkURL.Replace(Check, CStr(Nothing))

                End If

                ' The search restarts from the beginning because the replacement has shifted
                ' positions; it also means a "###(" that arrives through a replacement text is
                ' handled in a later pass.
                StartPos = CShort(InStr(WorkURL, "###(", CompareMethod.Binary))
            End While

            Return WorkURL

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when every IB or NB rule holds: "IB:" plus a key requires that
    ''' AdvancedParams entry to be blank, and "NB:" plus a key requires it to be set. Rules with any
    ''' other two-letter prefix, and empty rules, are ignored and count as passing. The key is
    ''' everything after the first three characters, so "NB:Domain" checks Domain.
    ''' </summary>
    Private Function RulesPass(ByVal Rules() As String, ByVal URL As String) As Boolean

        ' FieldName is only assigned for IB and NB rules, and the second Select below uses it only
        ' for those same prefixes.
        Dim FieldName As String = Nothing
        Dim Start As Int16
        Dim Check As String

        Try

            For Start = CShort(LBound(Rules)) To CShort(UBound(Rules))
                Check = Left(Rules(Start), 2)
                Select Case Check
                    Case "IB", "NB"
                        ' For "IB:Region", Right keeps Len - 3 = 6 characters, which drops "IB:"
                        ' and leaves "Region".
                        FieldName = Right(Rules(Start), Len(Rules(Start)) - 3)

                End Select

                Select Case Check
                    Case "IB"
                        ' The collection returns an Object, and comparing it to Nothing with <>
                        ' treats an empty string as Nothing, so "" counts as blank for both IB and
                        ' NB. A key missing from the Collection makes its indexer throw, which
                        ' ends in the Catch below.
                        If AdvancedParams(FieldName) <> Nothing Then Return False

                    Case "NB"

                        ' NB is the inverse test: an unset or empty entry rejects the whole block.
                        If AdvancedParams(FieldName) = Nothing Then Return False

                End Select
            Next

            ' Reached only when no IB or NB rule failed, including when the array has no elements
            ' and the loop never runs.
            Return True


        Catch ex As Exception
            ' Any exception, such as a missing key or an IB or NB rule shorter than three
            ' characters that makes Right throw, is logged and treated as a failed rule, so
            ' ReplaceConditionals removes the block.
            LogError(ex, Nothing, Nothing)
            Return False
        End Try
    End Function

    ''Changes spaces to an appropriate separator
    '   Terms = the search terms
    '   Separator = the character to use as a separator

    Private Function PrepTerms(ByVal Terms As String, _
        ByVal Separator As String) As String

        ' Trim removes only the outer spaces, and the VB Trim turns Nothing into "", so an unset
        ' term gives an empty result. Every inner space then becomes Separator one for one. "  red
        ' apple " with "+" gives "red+apple"; "spam ads" with "+-" gives "spam+-ads", so the
        ' caller writes the first minus itself; two inner spaces give two separators.
        Try
            Terms = Trim(Terms)
            Return Terms.Replace(" ", Separator)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''Returns the Alexa search URL
    Private Function AlexaAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String


        ' Holds each provider code returned by AdvancedParamValue and is reused for every filter,
        ' and later for the raw Domain value.
        Dim ResultString As String = ""
        Dim Result As String

        Try

            'See if this is a reverse DNS
            If AdvancedParams("LinksTo") <> Nothing Then
                ' A LinksTo value switches to the inbound-links address and returns only that, so
                ' terms, filters and PageSize are ignored on this path. The value is appended as
                ' is, without PrepTerms, so any spaces stay in the URL.
                Result = "http://www.alexa.com/data/ds/linksin/" & AdvancedParams("LinksTo")

            Else
                '
                'Search Terms**************************************************
                Result = "http://www.alexa.com/search?q="

                'All words
                If AdvancedParams("AllWords") <> Nothing Then
                    ' All-words fill the q value directly: "red apple" gives "q=red+apple". If
                    ' AllWords is unset q stays empty, and the other groups still follow as their
                    ' own parameters.
                    Result = Result & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
                End If

                'Any words
                If AdvancedParams("AnyWords") <> Nothing Then
                    ' "cat dog" becomes "&q_pipe=cat+OR+dog".
                    Result = Result & "&q_pipe=" & PrepTerms(CStr(AdvancedParams("AnyWords")), "+OR+")
                End If

                'Exact phrase
                If AdvancedParams("ExactPhrase") <> Nothing Then
                    Result = Result & "&q_quotes=" & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+")
                End If

                'Not words
                If AdvancedParams("NotWords") <> Nothing Then
                    ' "spam ads" becomes "&q_minus=spam+-ads"; nothing here places a minus before
                    ' the first word.
                    Result = Result & "&q_minus=" & PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
                End If

                'Language
                If AdvancedParams("Language") <> Nothing Then
                    ' AdvancedParamValue receives the Languages view, the user's display value and
                    ' Provider, and its result is used as this provider's code. The <>
                    ' CStr(Nothing) test is a string comparison in which Nothing equals "", so a
                    ' Nothing or empty code leaves lang out. Codes pass through PrepTerms, so
                    ' spaces in a code become "+". The same lookup pattern repeats for every
                    ' view-based filter in the builders below.
                    ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                    If ResultString <> CStr(Nothing) Then
                        Result = Result & "&lang=" & PrepTerms(ResultString, "+")
                    End If
                End If

                'Content
                If AdvancedParams("Content") <> Nothing Then
                    ResultString = AdvancedParamValue(dvContents, CStr(AdvancedParams("Content")), Provider)
                    If ResultString <> CStr(Nothing) Then
                        Result = Result & "&adult=" & PrepTerms(ResultString, "+")
                    End If
                End If

                'Location
                If AdvancedParams("Location") <> Nothing Then
                    ResultString = AdvancedParamValue(dvLocations, CStr(AdvancedParams("Location")), Provider)
                    If ResultString <> CStr(Nothing) Then
                        Result = Result & "&occur=" & PrepTerms(ResultString, "+")
                    End If
                End If

                'Format
                If AdvancedParams("Format") <> Nothing Then
                    ResultString = AdvancedParamValue(dvFormats, CStr(AdvancedParams("Format")), Provider)
                    If ResultString <> CStr(Nothing) Then
                        Result = Result & "&type_option=&type=" & PrepTerms(ResultString, "+")
                    End If
                End If

                'Domain
                ResultString = CStr(AdvancedParams("Domain"))
                ' Domain is taken without PrepTerms. A value that starts with "." is not sent at
                ' all; any other value becomes "&site=" plus the domain.
                If ResultString <> CStr(Nothing) Then
                    If Left(ResultString, 1) <> "." Then
                        Result = Result & "&site=" & ResultString
                    End If
                End If

                ' Only the search branch adds the page size: PageSize 25 gives "&count=25&advs=y"
                ' at the end.
                Result = Result & "&count=" & PageSize.ToString & _
                        "&advs=y"

            End If


            Return Result
        Catch ex As Exception
            ' A key missing from the AdvancedParams Collection makes its indexer throw an
            ' ArgumentException, which is logged here before the method returns Nothing; the same
            ' applies to every builder.
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''Returns the AltaVista search URL
    Private Function AltaVistaAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String

        Dim ResultString As String = ""
        Dim Result As String

        ' Each term group goes into its own parameter (aqa, aqo, aqp, aqn) with words joined by
        ' "+", so no quotes or operators are added. The fixed start already ends with aqmode=s, so
        ' every later parameter begins with "&".
        Try

            '
            'Search Terms**************************************************
            Result = "http://www.altavista.com/web/results?&aqmode=s"

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                Result = Result & "&aqa=" & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                Result = Result & "&aqo=" & PrepTerms(CStr(AdvancedParams("AnyWords")), "+")
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                Result = Result & "&aqp=" & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+")
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                Result = Result & "&aqn=" & PrepTerms(CStr(AdvancedParams("NotWords")), "+")
            End If

            'Region
            If AdvancedParams("Region") <> Nothing Then
                ' The region code comes from the Regions view for this provider and goes into kgs;
                ' an empty code leaves kgs out.
                ResultString = AdvancedParamValue(dvRegions, CStr(AdvancedParams("Region")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&kgs=" & PrepTerms(ResultString, "+")
                End If
            End If


            ' The page size is always added last: PageSize 10 gives "&nbq=10".
            Result = Result & "&nbq=" & CStr(PageSize)

            Return Result
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''Returns the AOL search URL
    Private Function AOLAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String

        Dim ResultString As String

        Try

            'See if this is a reverse DNS
            If AdvancedParams("LinksTo") <> Nothing Then
                ' A LinksTo value returns at once with only the as_lq link query, so no search
                ' parameter is included, and neither is the count_override added at the end of the
                ' method.
                Return "http://search.aol.com/aol/search?s_it=advancedSearch&as_lq=" & _
                    AdvancedParams("LinksTo") & "&btnG=Search"

            Else
                '
                'Search Terms**************************************************
                ResultString = "http://search.aol.com/aol/search?s_it=advancedSearch&as_q="

                'All words
                If AdvancedParams("AllWords") <> Nothing Then
                    ' The search path writes its parameter keys in a fixed order whether or not
                    ' their group is set; each optional group only appends its words right after
                    ' its key, so an unset group leaves an empty value.
                    ResultString = ResultString & _
                       PrepTerms(CStr(AdvancedParams("AllWords")), "+")
                End If

                'Number of results on one page
                ResultString = ResultString & "&count_override=" & CStr(PageSize) & "&as_epq="

                'Exact phrase
                If AdvancedParams("ExactPhrase") <> Nothing Then
                    ResultString = ResultString & _
                        PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+")
                End If

                ' as_oq and as_eq are opened the same way before their optional words, so an unset
                ' group leaves them empty.
                ResultString = ResultString & "&as_oq="

                'Any words
                If AdvancedParams("AnyWords") <> Nothing Then
                    ResultString = ResultString & _
                       PrepTerms(CStr(AdvancedParams("AnyWords")), "+")
                End If

                ResultString = ResultString & "&as_eq="

                'Not words
                If AdvancedParams("NotWords") <> Nothing Then
                    ' Not-words get no minus prefix here; they are only "+"-joined under the as_eq
                    ' key.
                    ResultString = ResultString & _
                        PrepTerms(CStr(AdvancedParams("NotWords")), "+")

                End If

                'Language
                Dim LanguageString As String
                ' LanguageString is declared once and reused for the Format and Age codes as well.
                If AdvancedParams("Language") <> Nothing Then
                    LanguageString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                    If LanguageString <> CStr(Nothing) Then
                        ResultString = ResultString & "&lr=" & PrepTerms(LanguageString, "+")
                    End If
                End If

                'Format
                If AdvancedParams("Format") <> Nothing Then
                    LanguageString = AdvancedParamValue(dvFormats, CStr(AdvancedParams("Format")), Provider)
                    If LanguageString <> CStr(Nothing) Then
                        ' A format code is sent after the fixed pair as_ft=i, as the value of
                        ' as_filetype.
                        ResultString = ResultString & "&as_ft=i&as_filetype=" & PrepTerms(LanguageString, "+")
                    End If
                End If

                'Age
                If AdvancedParams("Age") <> Nothing Then
                    LanguageString = AdvancedParamValue(dvAges, CStr(AdvancedParams("Age")), Provider)
                    If LanguageString <> CStr(Nothing) Then
                        ResultString = ResultString & "&as_qdr=" & PrepTerms(LanguageString, "+")
                    End If
                End If

                ' Domain is concatenated without PrepTerms; an unset Domain is Nothing, which the
                ' & operator treats as an empty string, so ex_as_sitesearch is then empty.
                ResultString = ResultString & "&as_nlo=&as_nhi=&as_dt=i&ex_as_sitesearch=" & AdvancedParams("Domain") & "&as_rights="

            End If


            ' Only the search branch reaches this return, because the LinksTo branch has already
            ' returned.
            Return ResultString & "&count_override=" & CStr(PageSize)

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try
        ' Reached after the Catch has logged an exception.
        Return Nothing

    End Function

    ''Returns the Ask search URL
    Private Function AskAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String

        Dim ResultString As String
        Dim NewResultString As String
        Dim Start As Int16
        Dim Terms() As String
        Dim BasicTerms As String
        Dim ExtendedTerms As String
        Dim TempString As String

        Try

            '
            'Search Terms**************************************************
            ResultString = ""
            ' BasicTerms gathers the all-words, exact-phrase and not-words groups into one
            ' "+"-joined string; ExtendedTerms grows from it into the full URL that is returned.
            BasicTerms = ""
            ExtendedTerms = ""
            TempString = ""

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                BasicTerms = BasicTerms & _
                    PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                ' A "+" joins groups only when something is already written, so an unset AllWords
                ' leaves no leading plus.
                If Len(BasicTerms) > 0 Then BasicTerms = BasicTerms & "+"
                ' The phrase is wrapped in double quote characters, Chr(34): "big cat" becomes a
                ' quoted "big+cat".
                BasicTerms = BasicTerms & Chr(34) & _
                PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & Chr(34)
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Len(BasicTerms) > 0 Then BasicTerms = BasicTerms & "+"
                ' Every not-word gets a minus: "spam ads" gives "-spam+-ads".
                BasicTerms = BasicTerms & "-" & _
                    PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
            End If

            'Any words
            Select Case CStr(AdvancedParams("AnyWords"))
                ' CStr of an unset entry is Nothing, and a string Select Case compares Nothing as
                ' "", so both an unset and an empty AnyWords end here and the basic terms become
                ' the whole query.
                Case CStr(Nothing)
                    ExtendedTerms = BasicTerms

                Case Else
                    ' With any-words, the basic terms are repeated before each alternative, so
                    ' each OR branch carries all the other terms. Trace: BasicTerms "x" and
                    ' AnyWords "a b" give "x+a+OR+x+b"; a single word "a" gives "x+a".
                    If Len(BasicTerms) > 0 Then BasicTerms = BasicTerms & "+"
                    If InStr(CStr(AdvancedParams("AnyWords")), " ") = 0 Then
                        ExtendedTerms = BasicTerms & AdvancedParams("AnyWords")
                    Else

                        ' The string contains a space here, so Split returns at least two elements
                        ' and the UBound check below is always met.
                        Terms = CStr(AdvancedParams("AnyWords")).Split(CChar(" "))
                        If UBound(Terms) > 0 Then
                            ExtendedTerms = BasicTerms & Terms(0)
                            For Start = 1 To UBound(Terms)
                                ExtendedTerms = ExtendedTerms & "+OR+" & BasicTerms & Terms(Start)
                            Next
                        End If

                    End If
            End Select

            'Domain
            If AdvancedParams("Domain") <> Nothing Then
                ' Domain is added to the query text as "+site=" plus the raw value.
                ExtendedTerms = ExtendedTerms & "+site=" & AdvancedParams("Domain")
            End If

            ' The Location lookup is made even when Location is unset, and its result is placed
            ' between "q=" and the terms, so whatever code it returns becomes a prefix of the
            ' query.
            ExtendedTerms = "http://www.ask.com/web?q=" & _
                AdvancedParamValue(dvLocations, CStr(AdvancedParams("Location")), Provider) & ExtendedTerms

            'Language
            If AdvancedParams("Language") <> Nothing Then
                ' Language and region codes become separate advl and advc parameters after the
                ' query.
                ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ExtendedTerms = ExtendedTerms & "&advl=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Region
            If AdvancedParams("Region") <> Nothing Then
                ResultString = AdvancedParamValue(dvRegions, CStr(AdvancedParams("Region")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ExtendedTerms = ExtendedTerms & "&advc=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Age
            If AdvancedParams("Age") <> Nothing Then
                ResultString = AdvancedParamValue(dvAges, CStr(AdvancedParams("Age")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ' The age code is appended as "+last:" plus the code at the current end of the
                    ' URL, after any advl or advc parameter.
                    ExtendedTerms = ExtendedTerms & "+last:" & PrepTerms(ResultString, "+")
                End If
            End If

            ' dm=adv always closes the URL; PageSize is not placed in it.
            ExtendedTerms = ExtendedTerms & "&dm=adv"

            Return ExtendedTerms

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function
    ''Returns the Clusty search URL
    Private Function ClustyAdvancedURL(ByVal Provider As String, _
     ByVal PageSize As Int16) As String


        Dim ResultString As String = ""
        Dim First As Boolean
        Dim Result As String

        ' First records whether a term group has been written yet, so a "+" goes only between
        ' groups; several builders below use the same flag.
        First = True

        Try

            '
            'Search Terms**************************************************
            Result = "http://clusty.com/search?input-form=clusty-advanced&query="

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                First = False
                Result = Result & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                ' Any-words are grouped in parentheses and joined by " OR " with literal spaces:
                ' "a b" gives "(a OR b)".
                Result = Result & "(" & PrepTerms(CStr(AdvancedParams("AnyWords")), " OR ") & ")"
                First = False
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                If Not First Then Result = Result & "+"

                Result = Result & Chr(34) & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & Chr(34)
                First = False
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & "-" & PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
                First = False
            End If


            'Language
            If AdvancedParams("Language") <> Nothing Then
                ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ' Language, content and format codes become separate language, filter and
                    ' filetype parameters; each is left out when its lookup returns an empty code.
                    Result = Result & "&language=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Content
            If AdvancedParams("Content") <> Nothing Then
                ResultString = AdvancedParamValue(dvContents, CStr(AdvancedParams("Content")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&filter=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Format
            If AdvancedParams("Format") <> Nothing Then
                ResultString = AdvancedParamValue(dvFormats, CStr(AdvancedParams("Format")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&filetype=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Domain
            If AdvancedParams("Domain") <> Nothing Then
                ' Domain is appended raw as the site parameter.
                Result = Result & "&site=" & AdvancedParams("Domain")
            End If

            ' Writes the finished URL to the debug listeners; Debug.WriteLine only runs in builds
            ' compiled with the DEBUG symbol.
            System.Diagnostics.Debug.WriteLine(Result & "&v:state=root|root-0-" & PageSize & "|0&")

            ' PageSize sits inside the v:state value: 10 gives "&v:state=root|root-0-10|0&".
            Return Result & "&v:state=root|root-0-" & PageSize & "|0&"


        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''Returns the EntireWeb search URL
    Private Function EntireWebAdvancedURL(ByVal Provider As String, _
     ByVal PageSize As Int16) As String

        Dim ResultString As String = ""
        Dim First As Boolean
        Dim Result As String

        First = True

        ' Builds one q value: term groups are "+"-joined, format and domain become operators in
        ' the text, and language, region and content codes become separate parameters.
        Try

            '
            'Search Terms**************************************************
            Result = "http://www.entireweb.com/query?q="

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                First = False
                Result = Result & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                ' Any-words are joined by " OR " without parentheses: "a b" gives "a OR b".
                Result = Result & PrepTerms(CStr(AdvancedParams("AnyWords")), " OR ")
                First = False
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                If Not First Then Result = Result & "+"

                Result = Result & Chr(34) & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & Chr(34)
                First = False
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & "-" & PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
                First = False
            End If

            'Format
            If AdvancedParams("Format") <> Nothing Then
                ResultString = AdvancedParamValue(dvFormats, CStr(AdvancedParams("Format")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ' The format operator is written with an encoded colon, "+filetype%3A" plus
                    ' the code, after whatever query text is already present.
                    Result = Result & "+filetype%3A" & PrepTerms(ResultString, "+")
                End If
            End If

            'Language
            If AdvancedParams("Language") <> Nothing Then
                ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&lang=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Region
            If AdvancedParams("Region") <> Nothing Then
                ResultString = AdvancedParamValue(dvRegions, CStr(AdvancedParams("Region")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&reg=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Content
            If AdvancedParams("Content") <> Nothing Then
                ResultString = AdvancedParamValue(dvContents, CStr(AdvancedParams("Content")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&a=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Domain
            ResultString = CStr(AdvancedParams("Domain"))
            ' Domain values that begin with "." are skipped; any other value is appended as
            ' "+host:" plus the domain.
            If ResultString <> CStr(Nothing) Then
                If Left(ResultString, 1) <> "." Then
                    Result = Result & "+host:" & ResultString
                End If
            End If

            ' The Int16 is concatenated as text: PageSize 25 gives "&n=25".
            Result = Result & "&n=" & PageSize


            Return Result
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''Returns the Exalead search URL
    Private Function ExaleadAdvancedURL(ByVal Provider As String, _
    ByVal PageSize As Int16) As String

        Dim ResultString As String = ""
        Dim Terms As String = ""
        Dim Result As String
        Dim ResultDate As Date
        Dim ResultStr As String
        Dim First As Boolean

        First = True

        ' Assembles the term text in Terms first so a location code can be put in front of it,
        ' then appends format, language, region, age, domain and link operators; PageSize is not
        ' used.
        Try

            'Search Terms**************************************************
            Result = "http://www.exalead.com/search/results?q="

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                ' Each all-word is preceded by "+": "red apple" gives "+red+apple".
                Terms = "+" & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                Terms = Terms & "+" & Chr(34) & _
                PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & Chr(34)
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                ' "spam ads" gives "+-spam+-ads".
                Terms = Terms & "+-" & _
                    PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                ' Any-words are appended in parentheses with no separator before them, and " OR +"
                ' as the separator makes "a b" into "(a OR +b)".
                Terms = Terms & "(" & _
                    PrepTerms(CStr(AdvancedParams("AnyWords")), " OR +") & ")"
            End If


            'Location
            If AdvancedParams("Location") <> Nothing Then
                ResultString = AdvancedParamValue(dvLocations, CStr(AdvancedParams("Location")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ' The location code goes in front of all term text.
                    Terms = ResultString & Terms
                End If
            End If
            '
            Result = Result & Terms


            'Format
            If AdvancedParams("Format") <> Nothing Then
                ResultString = AdvancedParamValue(dvFormats, CStr(AdvancedParams("Format")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ' Format, language and region codes are added as "+filetype:", "+language:"
                    ' and "+country:" operators.
                    Result = Result & "+filetype:" & PrepTerms(ResultString, "+")
                End If
            End If

            'Language
            If AdvancedParams("Language") <> Nothing Then
                ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "+language:" & PrepTerms(ResultString, "+")
                End If
            End If

            'Region
            If AdvancedParams("Region") <> Nothing Then
                ResultString = AdvancedParamValue(dvRegions, CStr(AdvancedParams("Region")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "+country:" & PrepTerms(ResultString, "+")
                End If
            End If

            'Age
            If AdvancedParams("Age") <> Nothing AndAlso Left(CStr(AdvancedParams("Age")), 1) <> "-" Then
                ' Age is not looked up in the Ages view: its display text goes to AfterDate, and
                ' values starting with "-" are skipped. ToShortDateString follows the current
                ' culture, and only "/" is encoded as %2F, so a culture with another date
                ' separator keeps it. An unrecognised text makes AfterDate return the default
                ' Date, so the earliest possible date is sent.
                ResultDate = AfterDate(CStr(AdvancedParams("Age")))
                ResultStr = ResultDate.ToShortDateString
                ResultStr = ResultStr.Replace("/", "%2F")
                Result = Result & "+after%3A" & ResultStr

            End If


            'Domain
            If AdvancedParams("Domain") <> Nothing Then
                ' Domain and LinksTo are appended raw as site: and link: operators.
                Result = Result & "+site:" & AdvancedParams("Domain")
            End If

            'LinksTo
            If AdvancedParams("LinksTo") <> Nothing Then
                Result = Result & "+link:" & AdvancedParams("LinksTo")
            End If


            Return Result
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''Returns the Ezilon search URL
    Private Function EzilonAdvancedURL(ByVal Provider As String, _
    ByVal PageSize As Int16) As String

        Dim ResultString As String = ""
        Dim First As Boolean
        Dim Result As String

        First = True

        ' Only the four term groups are used, joined with the First flag as in the other
        ' single-query builders; no filter or PageSize is sent.
        Try

            '
            'Search Terms**************************************************
            Result = "http://www.ezilon.com/cgi-bin/jump_us/jump_search.cgi?cat=1&q="

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                First = False
                Result = Result & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & "(" & PrepTerms(CStr(AdvancedParams("AnyWords")), " OR ") & ")"
                First = False
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                If Not First Then Result = Result & "+"

                Result = Result & Chr(34) & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & Chr(34)
                First = False
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & "-" & PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
                First = False
            End If


            ' The fixed x and y pair always ends the URL.
            Return Result & "&x=72&y=16"


        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function
    ''Returns the GigaBlast search URL
    Private Function GigaBlastAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String


        Dim ResultString As String = ""
        Dim Result As String

        ' Every term parameter is written even when its group is unset: CStr of an unset entry is
        ' Nothing and PrepTerms turns that into "", so "&minus=", for example, appears empty. None
        ' of these groups gets quotes or operator prefixes.
        Try

            'All words
            Result = "http://gigablast.com/search?plus=" & PrepTerms(CStr( _
                AdvancedParams("AllWords")), "+")

            'Exact phrase
            Result = Result & "&quote1=" & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+")


            ' quote2 is always sent empty.
            Result = Result & "&quote2="

            'Any words
            Result = Result & "&q=" & PrepTerms(CStr(AdvancedParams("AnyWords")), "+")

            'Not words
            Result = Result & "&minus=" & PrepTerms(CStr(AdvancedParams("NotWords")), "+")

            'Domain
            Result = Result & "&url=" & PrepTerms(CStr(AdvancedParams("Domain")), "+")


            ' Fixed sc and ns values are written here; the page size follows as n.
            Result = Result & "&sc=1&ns=3&"

            '
            'Number of results on one page
            Result = Result & "&n=" & PageSize

            'Domain
            Result = Result & "&sites="

            'Language
            Result = Result & "&lang=" & AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)

            'Age
            Result = Result & "&date1=&date2="

            'Content
            Result = Result & PrepTerms(CStr(AdvancedParams("Content")), "+")

            ' Besides the url= written above through PrepTerms, Domain is added again as url= only
            ' when it does not start with ".".
            ResultString = CStr(AdvancedParams("Domain"))
            If ResultString <> CStr(Nothing) Then
                If Left(ResultString, 1) <> "." Then
                    Result = Result & "&url=" & ResultString
                End If
            End If

            'LinksTo
            If AdvancedParams("LinksTo") <> Nothing Then
                ' LinksTo is added raw as the link parameter.
                Result = Result & "&link=" & AdvancedParams("LinksTo")
            End If

            Return Result
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''Returns the Google search URL
    Private Function GoogleAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String



        ' ResultString accumulates the URL; First decides whether the next term group opens the
        ' query string with "?" or continues it with "&".
        Dim ResultString As String = ""
        Dim First As Boolean

        First = True

        Try

            'See if this is a reverse DNS
            If AdvancedParams("LinksTo") <> Nothing Then
                ' A LinksTo value returns immediately with only the as_lq link query; terms,
                ' filters and PageSize are not used on that path.
                Return "http://www.google.com/search?as_lq=" & _
                    AdvancedParams("LinksTo") & "&btnG=Search"

            Else
                '
                'Search Terms**************************************************
                ResultString = "http://www.google.com/search"

                'All words
                If AdvancedParams("AllWords") <> Nothing Then
                    ' All-words is checked first, so when it is set it always opens the query as
                    ' "?as_q=".
                    ResultString = ResultString & _
                        "?as_q=" & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
                    First = False
                End If

                'Exact phrase
                If AdvancedParams("ExactPhrase") <> Nothing Then
                    ' Whichever term group comes first gets the "?". Trace: AllWords unset and
                    ' ExactPhrase "big cat" give "search?as_epq=big+cat", and an AnyWords after it
                    ' then uses "&as_oq=".
                    If First Then
                        ResultString = ResultString & "?as_epq=" & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+")
                        First = False
                    Else
                        ResultString = ResultString & "&as_epq=" & _
                            PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+")
                    End If
                End If

                'Any words
                If AdvancedParams("AnyWords") <> Nothing Then
                    If First Then
                        ResultString = ResultString & _
                            "?as_oq=" & PrepTerms(CStr(AdvancedParams("AnyWords")), "+")
                        First = False
                    Else
                        ResultString = ResultString & _
                            "&as_oq=" & PrepTerms(CStr(AdvancedParams("AnyWords")), "+")
                    End If

                End If

                'Not words
                If AdvancedParams("NotWords") <> Nothing Then
                    If First Then
                        ResultString = ResultString & _
                            "?as_eq=" & PrepTerms(CStr(AdvancedParams("NotWords")), "+")
                        First = False
                    Else
                        ResultString = ResultString & _
                            "&as_eq=" & PrepTerms(CStr(AdvancedParams("NotWords")), "+")
                    End If

                End If
                '
                'Language
                If AdvancedParams("Language") <> Nothing Then
                    ' Each filter block declares its own LanguageString, scoped to that If.
                    ' Filters always start with "&", so they rely on a term group having written
                    ' the "?" first.
                    Dim LanguageString As String
                    LanguageString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                    If LanguageString <> CStr(Nothing) Then
                        ResultString = ResultString & "&lr=" & PrepTerms(LanguageString, "+")
                    End If
                End If

                'Region
                If AdvancedParams("Region") <> Nothing Then
                    Dim LanguageString As String
                    LanguageString = AdvancedParamValue(dvRegions, CStr(AdvancedParams("Region")), Provider)
                    If LanguageString <> CStr(Nothing) Then
                        ResultString = ResultString & "&cr=" & PrepTerms(LanguageString, "+")
                    End If
                End If

                'Age
                If AdvancedParams("Age") <> Nothing Then
                    Dim LanguageString As String
                    LanguageString = AdvancedParamValue(dvAges, CStr(AdvancedParams("Age")), Provider)
                    If LanguageString <> CStr(Nothing) Then
                        ResultString = ResultString & "&as_qdr=" & PrepTerms(LanguageString, "+")
                    End If
                End If

                'Content
                If AdvancedParams("Content") <> Nothing Then
                    Dim LanguageString As String
                    LanguageString = AdvancedParamValue(dvContents, CStr(AdvancedParams("Content")), Provider)
                    If LanguageString <> CStr(Nothing) Then
                        ResultString = ResultString & "&safe=" & PrepTerms(LanguageString, "+")
                    End If
                End If

                'Location
                If AdvancedParams("Location") <> Nothing Then
                    Dim LanguageString As String
                    LanguageString = AdvancedParamValue(dvLocations, CStr(AdvancedParams("Location")), Provider)
                    If LanguageString <> CStr(Nothing) Then
                        ResultString = ResultString & "&as_occt=" & PrepTerms(LanguageString, "+")
                    End If
                End If

                'Format
                If AdvancedParams("Format") <> Nothing Then
                    Dim LanguageString As String
                    LanguageString = AdvancedParamValue(dvFormats, CStr(AdvancedParams("Format")), Provider)
                    If LanguageString <> CStr(Nothing) Then
                        ResultString = ResultString & "&as_filetype=" & PrepTerms(LanguageString, "+")
                    End If
                End If


                'Domain
                If AdvancedParams("Domain") <> Nothing Then
                    ' Domain goes raw into as_sitesearch.
                    ResultString = ResultString & "&as_sitesearch=" & AdvancedParams("Domain")
                End If

                ' The interface language hl=en is fixed, and PageSize becomes num: 50 gives
                ' "&num=50".
                ResultString = ResultString & "&hl=en&num=" & CStr(PageSize) & _
                    "&btnG=Google+Search"

            End If


            Return ResultString
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        ' Reached after the Catch has logged an exception.
        Return Nothing
    End Function
    ''Returns the ixQuick search URL
    Private Function ixQuickAdvancedURL(ByVal Provider As String, _
    ByVal PageSize As Int16) As String


        Dim ResultString As String = ""
        ' LocationString holds the location code; it is looked up first but used only when
        ' all-words open the term text with no phrase before them.
        Dim LocationString As String = ""
        Dim First As Boolean
        Dim Result As String

        First = True

        Try

            'Get location first
            If AdvancedParams("Location") <> Nothing Then
                ResultString = AdvancedParamValue(dvLocations, CStr(AdvancedParams("Location")), Provider)
                If ResultString <> CStr(Nothing) Then
                    LocationString = ResultString
                End If
            End If

            ' The fixed start sets language=english and cat=web; host: and link: operators then
            ' come first in the query, each followed by "+".
            Result = "http://us2.ixquick.com/do/metasearch.pl?language=english&cat=web&query="

            If AdvancedParams("Domain") <> Nothing Then
                Result = Result & "host:" & AdvancedParams("Domain") & "+"
            End If

            If AdvancedParams("LinksTo") <> Nothing Then
                Result = Result & "link:" & AdvancedParams("LinksTo") & "+"
            End If


            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                ' The quoted phrase is written with no separator before it, directly after any
                ' host: or link: prefix.
                Result = Result & _
                    Chr(34) & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & Chr(34)

                First = False
            End If

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                ' All-words take one of three forms. When nothing came before them and a location
                ' code exists, the code is followed by a quote mark and the words joined by "+"
                ' plus a quote mark, so "red apple" gives the code, a quote, "red+", a quote,
                ' "apple". With no location code each word gets an encoded plus:
                ' "%2Bred+%2Bapple". After a phrase they become "+%2Bred+%2Bapple".
                If First Then
                    If LocationString <> CStr(Nothing) Then
                        Result = Result & LocationString & Chr(34) & _
                            PrepTerms(CStr(AdvancedParams("AllWords")), "+" & Chr(34))

                    Else
                        Result = Result & "%2B" & _
                            PrepTerms(CStr(AdvancedParams("AllWords")), "+%2B")

                    End If
                Else
                    Result = Result & "+%2B" & _
                    PrepTerms(CStr(AdvancedParams("AllWords")), "+%2B")
                End If

                First = False
            End If


            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & "-" & PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
                First = False
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                ' Any-words are only "+"-joined, with no OR between them.
                Result = Result & PrepTerms(CStr(AdvancedParams("AnyWords")), "+")
                First = False
            End If

            'LinksTo
            If AdvancedParams("LinksTo") <> Nothing Then
                Result = Result & "+link:" & AdvancedParams("LinksTo")
            End If

            Result = Result & "&cat=web"


            Return Result
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function
    ''Returns the Izito search URL
    Private Function IzitoAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String


        Dim ResultString As String = ""
        Dim First As Boolean
        Dim Result As String

        First = True

        ' Each term group has its own parameter (q_and, q_or, q_phr, q_not) with "+"-joined words,
        ' so no operators are added.
        Try

            '
            'Search Terms**************************************************
            Result = "http://www.izito.com/?submit0=Advanced+Search"

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                Result = Result & "&q_and=" & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                Result = Result & "&q_or=" & PrepTerms(CStr(AdvancedParams("AnyWords")), "+")
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                Result = Result & "&q_phr=" & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+")
            End If


            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                Result = Result & "&q_not=" & PrepTerms(CStr(AdvancedParams("NotWords")), "+")
            End If


            'Website search, not tabs
            Result = Result & "&target=web_izito"


            'Region
            If AdvancedParams("Region") = Nothing Then
                ' An unset Region selects where=web_izito; a Region whose lookup returns an empty
                ' code leaves where out entirely.
                Result = Result & "&where=web_izito"

            Else

                ResultString = AdvancedParamValue(dvRegions, CStr(AdvancedParams("Region")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&where=" & _
                        PrepTerms(ResultString, "+")
                End If

            End If

            'Domain
            If AdvancedParams("Domain") <> Nothing Then
                Result = Result & "&domain=" & AdvancedParams("Domain")
            End If


            ' The page size is sent as pp: PageSize 20 gives "&pp=20".
            Return Result & "&pp=" & CStr(PageSize)

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''Returns the KillerInfo search URL

    Private Function KillerInfoAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String


        Dim ResultString As String = ""
        Dim First As Boolean
        Dim Result As String

        First = True

        ' Same single-query shape as the Clusty builder: term groups joined by "+", any-words in
        ' parentheses with " OR ", then separate language and filter parameters; PageSize is not
        ' used.
        Try

            '
            'Search Terms**************************************************
            Result = "http://www.killerinfo.com/vivisimo/cgi-bin/query-meta?input-form=advanced&query="

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                First = False
                Result = Result & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & "(" & PrepTerms(CStr(AdvancedParams("AnyWords")), " OR ") & ")"
                First = False
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                If Not First Then Result = Result & "+"

                Result = Result & Chr(34) & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & Chr(34)
                First = False
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & "-" & PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
                First = False
            End If

            'Language
            If AdvancedParams("Language") <> Nothing Then
                ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&language=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Content
            If AdvancedParams("Content") <> Nothing Then
                ResultString = AdvancedParamValue(dvContents, CStr(AdvancedParams("Content")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&filter=" & PrepTerms(ResultString, "+")
                End If
            End If


            Return Result
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function
    ''Returns the LiveSearch URL
    Private Function LiveSearchAdvancedURL(ByVal Provider As String, _
    ByVal PageSize As Int16) As String


        Dim ResultString As String = ""
        Dim First As Boolean
        Dim Result As String

        First = True

        ' Puts everything into the q value: the term groups, then language:, loc:, site: and link:
        ' operators; PageSize is not used.
        Try

            'Search Terms**************************************************
            Result = "http://search.live.com/results.aspx?q="

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                First = False
                Result = Result & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                ' Any-words use "+OR+" inside parentheses: "a b" gives "(a+OR+b)".
                Result = Result & "(" & PrepTerms(CStr(AdvancedParams("AnyWords")), "+OR+") & ")"
                First = False
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                If Not First Then Result = Result & "+"

                Result = Result & Chr(34) & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & Chr(34)
                First = False
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                ' Not-words share one minus in front of a parenthesised group: "spam ads" gives
                ' "-(spam+ads)".
                Result = Result & "-(" & PrepTerms(CStr(AdvancedParams("NotWords")), "+") & ")"
                First = False
            End If

            'Language
            If AdvancedParams("Language") <> Nothing Then
                ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ' Language and region codes become "+language:" and "+loc:" operators in the
                    ' query text.
                    Result = Result & "+language:" & PrepTerms(ResultString, "+")
                End If
            End If


            'Region
            If AdvancedParams("Region") <> Nothing Then
                ResultString = AdvancedParamValue(dvRegions, CStr(AdvancedParams("Region")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "+loc:" & PrepTerms(ResultString, "+")
                End If
            End If

            'Domain
            If AdvancedParams("Domain") <> Nothing Then
                Result = Result & "+site:" & AdvancedParams("Domain")
            End If

            'LinksTo
            If AdvancedParams("LinksTo") <> Nothing Then
                Result = Result & "+link:" & AdvancedParams("LinksTo")
            End If

            Return Result
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''Returns the Lycos search URL
    Private Function LycosAdvancedURL(ByVal Provider As String, _
    ByVal PageSize As Int16) As String

        Dim ResultString As String = ""
        Dim Start As Int16
        Dim Terms() As String
        Dim BasicTerms As String
        Dim ExtendedTerms As String
        Dim TempString As String

        Try

            '
            'Search Terms**************************************************
            ResultString = ""
            ' Builds the term text exactly as the Ask builder does, repeating the basic terms
            ' before each any-word; there is no location prefix, and Domain is sent as dfi instead
            ' of a site operator.
            BasicTerms = ""
            ExtendedTerms = ""
            TempString = ""

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                BasicTerms = BasicTerms & _
                    PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                If Len(BasicTerms) > 0 Then BasicTerms = BasicTerms & "+"
                BasicTerms = BasicTerms & Chr(34) & _
                PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & Chr(34)
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Len(BasicTerms) > 0 Then BasicTerms = BasicTerms & "+"
                BasicTerms = BasicTerms & "-" & _
                    PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
            End If

            'Any words
            Select Case CStr(AdvancedParams("AnyWords"))
                ' Nothing and "" both match here, because a string Select Case compares Nothing as
                ' an empty string.
                Case CStr(Nothing)
                    ExtendedTerms = BasicTerms

                Case Else
                    If Len(BasicTerms) > 0 Then BasicTerms = BasicTerms & "+"
                    If InStr(CStr(AdvancedParams("AnyWords")), " ") = 0 Then
                        ExtendedTerms = BasicTerms & CStr(AdvancedParams("AnyWords"))
                    Else

                        Terms = CStr(AdvancedParams("AnyWords")).Split(CChar(" "))
                        If UBound(Terms) > 0 Then
                            ' Trace: BasicTerms "x", already extended to "x+", and AnyWords "a b
                            ' c" give "x+a+OR+x+b+OR+x+c".
                            ExtendedTerms = BasicTerms & Terms(0)
                            For Start = 1 To UBound(Terms)
                                ExtendedTerms = ExtendedTerms & "+OR+" & BasicTerms & Terms(Start)
                            Next
                        End If

                    End If
            End Select


            ExtendedTerms = "http://search.lycos.com/?query=" & ExtendedTerms

            'Language
            If AdvancedParams("Language") <> Nothing Then
                ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ' Language, region, age and content codes become the lang, region, past and
                    ' contentFilter parameters; PageSize is not used.
                    ExtendedTerms = ExtendedTerms & "&lang=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Region
            If AdvancedParams("Region") <> Nothing Then
                ResultString = AdvancedParamValue(dvRegions, CStr(AdvancedParams("Region")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ExtendedTerms = ExtendedTerms & "&region=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Age
            If AdvancedParams("Age") <> Nothing Then
                ResultString = AdvancedParamValue(dvAges, CStr(AdvancedParams("Age")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ExtendedTerms = ExtendedTerms & "&past=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Content
            If AdvancedParams("Content") <> Nothing Then
                ResultString = AdvancedParamValue(dvContents, CStr(AdvancedParams("Content")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ExtendedTerms = ExtendedTerms & "&contentFilter=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Domain
            If AdvancedParams("Domain") <> Nothing Then
                ExtendedTerms = ExtendedTerms & "&dfi=" & AdvancedParams("Domain")
            End If

            Return ExtendedTerms
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''Returns the Mamma search URL
    Private Function MammaAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String


        Dim ResultString As String = ""
        Dim First As Boolean
        Dim Result As String

        First = True

        ' Same single-query shape as the Clusty builder without any filter; only the term groups
        ' and the page size, as rpp, are sent.
        Try

            '
            'Search Terms**************************************************
            Result = "http://www.mamma.com/Mamma?query="

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                First = False
                Result = Result & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & "(" & PrepTerms(CStr(AdvancedParams("AnyWords")), " OR ") & ")"
                First = False
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                If Not First Then Result = Result & "+"

                Result = Result & Chr(34) & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & Chr(34)
                First = False
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & "-" & PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
                First = False
            End If


            Return Result & "&rpp=" & CStr(PageSize)

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''Returns the MetaCrawler search URL
    Private Function MetaCrawlerAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String


        Dim ResultString As String = ""
        Dim First As Boolean
        Dim Result As String

        First = True

        ' Writes the term groups twice: first as a "+"-joined path segment, then as named adv
        ' fields after a fixed path tail. Trace: AllWords "a b" and NotWords "c" give the segment
        ' "a+b+-c" and later "adv=qall=a+b&qnot=c".
        Try

            '
            'Search Terms**************************************************
            Result = "http://www.metacrawler.com/metacrawler/ws/results/web/"

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                First = False
                Result = Result & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                First = False
                Result = Result & PrepTerms(CStr(AdvancedParams("AnyWords")), "+")
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                If Not First Then Result = Result & "+"
                First = False
                ' The phrase is wrapped in single quotes, both in the path segment and in qphrase.
                Result = Result & "'" & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & "'"
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                First = False
                Result = Result & "-" & PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
            End If

            'Advanced search follows
            Result = Result & "/1/485/TopNavigation/Relevance/iq=true/zoom=off/_iceUrlFlag=7?_IceUrl=true&adv="
            ' First is reset, so the first adv field follows "adv=" directly and later ones are
            ' joined with "&".
            First = True

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                First = False
                Result = Result & "qall=" & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "&"
                First = False
                Result = Result & "qany=" & PrepTerms(CStr(AdvancedParams("AnyWords")), "+")
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                If Not First Then Result = Result & "&"
                First = False

                Result = Result & "qphrase='" & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & "'"
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "&"
                First = False
                ' qnot gets the words without minus signs.
                Result = Result & "qnot=" & PrepTerms(CStr(AdvancedParams("NotWords")), "+")
            End If

            'Language
            If AdvancedParams("Language") <> Nothing Then
                ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&lang=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Domain
            If AdvancedParams("Domain") <> Nothing Then
                ' Domain goes through PrepTerms, so spaces become "+", and is preceded by
                ' domaini=include; PageSize is not used anywhere in this URL.
                Result = Result & "&domaini=include&domaint=" & PrepTerms(CStr(AdvancedParams("Domain")), "+")
            End If

            ' Writes the URL to the debug listeners, only in builds compiled with the DEBUG
            ' symbol.
            System.Diagnostics.Debug.WriteLine(Result)
            Return Result

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function


    ''Returns the Netscape search URL
    Private Function NetscapeAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String

        Dim ResultString As String

        ' Builds the same parameter layout as the AOL builder on another host: as_lq for LinksTo,
        ' otherwise the fixed keys as_q, as_epq, as_oq and as_eq with optional words, then lr,
        ' as_filetype, as_qdr and the domain.
        Try

            'See if this is a reverse DNS
            If AdvancedParams("LinksTo") <> Nothing Then
                ' A LinksTo value returns here, so the count_override at the end of the method is
                ' not added on this path.
                Return "http://search.netscape.com/search/search?invocationType=advancedSearch&as_lq=" & _
                    AdvancedParams("LinksTo") & "&btnG=Search"

            Else
                '
                'Search Terms**************************************************
                ResultString = "http://search.netscape.com/search/search?invocationType=advancedSearch&as_q="

                'All words
                If AdvancedParams("AllWords") <> Nothing Then
                    ResultString = ResultString & _
                       PrepTerms(CStr(AdvancedParams("AllWords")), "+")
                End If

                'Number of results on one page

                ResultString = ResultString & "&count_override=" & CStr(PageSize) & "&as_epq="

                'Exact phrase
                If AdvancedParams("ExactPhrase") <> Nothing Then
                    ResultString = ResultString & _
                        PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+")
                End If

                ResultString = ResultString & "&as_oq="

                'Any words
                If AdvancedParams("AnyWords") <> Nothing Then
                    ResultString = ResultString & _
                       PrepTerms(CStr(AdvancedParams("AnyWords")), "+")
                End If

                ResultString = ResultString & "&as_eq="

                'Not words
                If AdvancedParams("NotWords") <> Nothing Then
                    ResultString = ResultString & _
                        PrepTerms(CStr(AdvancedParams("NotWords")), "+")

                End If

                'Language
                Dim LanguageString As String
                If AdvancedParams("Language") <> Nothing Then
                    LanguageString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                    If LanguageString <> CStr(Nothing) Then
                        ResultString = ResultString & "&lr=" & PrepTerms(LanguageString, "+")
                    End If
                End If

                'Format
                If AdvancedParams("Format") <> Nothing Then
                    LanguageString = AdvancedParamValue(dvFormats, CStr(AdvancedParams("Format")), Provider)

                    If LanguageString <> CStr(Nothing) Then
                        ResultString = ResultString & "&as_ft=i&as_filetype=" & PrepTerms(LanguageString, "+")
                    End If
                End If

                'Age
                If AdvancedParams("Age") <> Nothing Then
                    LanguageString = AdvancedParamValue(dvAges, CStr(AdvancedParams("Age")), Provider)
                    If LanguageString <> CStr(Nothing) Then
                        ResultString = ResultString & "&as_qdr=" & PrepTerms(LanguageString, "+")
                    End If
                End If


                ' Domain is concatenated raw; an unset Domain leaves ex_as_sitesearch empty.
                ResultString = ResultString & "&as_nlo=&as_nhi=&as_dt=i&ex_as_sitesearch=" & _
                    AdvancedParams("Domain") & "&as_rights="
            End If

            Return ResultString & "&count_override=" & CStr(PageSize)

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function


    ''Returns the Search search URL
    Private Function SearchAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String


        Dim ResultString As String = ""
        Dim First As Boolean
        Dim Result As String

        First = True

        ' Builds named parameters: q for all-words, q.lit, q.or and q.not for the other groups,
        ' then q.lang, q.age, q.ft, q.site and q.link; PageSize is not used.
        Try

            '
            'Search Terms**************************************************
            Result = "http://www.search.com/search?"

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                First = False
                Result = Result & "q=" & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                ' The first term group written follows "?" directly and later ones add "&": only
                ' NotWords "spam" gives "search?q.not=spam".
                If Not First Then Result = Result & "&"

                Result = Result & "q.lit=" & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+")
                First = False
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "&"
                Result = Result & "q.or=" & PrepTerms(CStr(AdvancedParams("AnyWords")), "+")
                First = False
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "&"
                Result = Result & "q.not=" & PrepTerms(CStr(AdvancedParams("NotWords")), "+")
                First = False
            End If

            'Language
            If AdvancedParams("Language") <> Nothing Then
                ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&q.lang=" & PrepTerms(ResultString, "+")
                End If
            End If
            'Age
            If AdvancedParams("Age") <> Nothing Then
                ResultString = AdvancedParamValue(dvAges, CStr(AdvancedParams("Age")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&q.age=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Format
            If AdvancedParams("Format") <> Nothing Then
                ResultString = AdvancedParamValue(dvFormats, CStr(AdvancedParams("Format")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&q.ft=" & PrepTerms(ResultString, "+")
                End If
            End If

            'Domain
            If AdvancedParams("Domain") <> Nothing Then
                Result = Result & "&q.site=" & AdvancedParams("Domain")
            End If

            'LinksTo
            If AdvancedParams("LinksTo") <> Nothing Then
                Result = Result & "&q.link=" & AdvancedParams("LinksTo")
            End If

            Return Result
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''Returns the WalHello search URL
    Private Function WalHelloAdvancedURL(ByVal Provider As String, _
     ByVal PageSize As Int16) As String


        Dim ResultString As String = ""
        Dim First As Boolean
        Dim Result As String

        First = True

        ' One key value holds everything: groups joined by "+", any-words joined by "+OR+", every
        ' not-word prefixed with "-", and the exact phrase added without quotes; a language code
        ' goes into taal. PageSize is not used.
        Try

            '
            'Search Terms**************************************************
            Result = "http://www.walhello.info/search?key="

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                First = False
                Result = Result & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+")
                First = False
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & PrepTerms(CStr(AdvancedParams("AnyWords")), "+OR+")
                First = False
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & "-" & PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
                First = False
            End If

            'Language
            If AdvancedParams("Language") <> Nothing Then
                ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&taal=" & _
                        PrepTerms(ResultString, "+")
                End If
            End If

            Return Result
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function


    ''Returns the Yahoo search URL
    Private Function YahooAdvancedURL(ByVal Provider As String, _
        ByVal PageSize As Int16) As String


        Dim ResultString As String = ""
        Dim First As Boolean
        Dim Result As String

        First = True

        ' Builds the p value from the term groups and a site: operator, then adds language,
        ' region, age, content and format codes as separate parameters and finally n for PageSize.
        Try

            '
            'Search Terms**************************************************
            Result = "http://search.yahoo.com/search?p="

            'All words
            If AdvancedParams("AllWords") <> Nothing Then
                First = False
                Result = Result & PrepTerms(CStr(AdvancedParams("AllWords")), "+")
            End If

            'Any words
            If AdvancedParams("AnyWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                ' "cat dog" gives "cat+OR+dog", with no parentheses.
                Result = Result & PrepTerms(CStr(AdvancedParams("AnyWords")), "+OR+")
                First = False
            End If

            'Exact phrase
            If AdvancedParams("ExactPhrase") <> Nothing Then
                If Not First Then Result = Result & "+"

                Result = Result & Chr(34) & PrepTerms(CStr(AdvancedParams("ExactPhrase")), "+") & Chr(34)
                First = False
            End If

            'Not words
            If AdvancedParams("NotWords") <> Nothing Then
                If Not First Then Result = Result & "+"
                Result = Result & "-" & PrepTerms(CStr(AdvancedParams("NotWords")), "+-")
                First = False
            End If

            'Domain
            If AdvancedParams("Domain") <> Nothing Then
                ' Written before the first "&" parameter, so the site operator stays part of the p
                ' value.
                Result = Result & "+site:" & AdvancedParams("Domain")
            End If

            'Language
            If AdvancedParams("Language") <> Nothing Then
                ResultString = AdvancedParamValue(dvLanguages, CStr(AdvancedParams("Language")), Provider)
                If ResultString <> CStr(Nothing) Then
                    ' The language code is preceded by the fixed flag fl=1.
                    Result = Result & "&fl=1&vl=" & _
                        PrepTerms(ResultString, "+")
                End If
            End If

            'Region
            If AdvancedParams("Region") <> Nothing Then
                ResultString = AdvancedParamValue(dvRegions, CStr(AdvancedParams("Region")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&vc=" & _
                        PrepTerms(ResultString, "+")

                End If
            End If

            'Age
            If AdvancedParams("Age") <> Nothing Then
                ResultString = AdvancedParamValue(dvAges, CStr(AdvancedParams("Age")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&vd=" & _
                        PrepTerms(ResultString, "+")

                End If
            End If

            'Content
            If AdvancedParams("Content") <> Nothing Then
                ResultString = AdvancedParamValue(dvContents, CStr(AdvancedParams("Content")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&vm=" & _
                        PrepTerms(ResultString, "+")
                End If
            End If

            'Format
            If AdvancedParams("Format") <> Nothing Then
                ResultString = AdvancedParamValue(dvFormats, CStr(AdvancedParams("Format")), Provider)
                If ResultString <> CStr(Nothing) Then
                    Result = Result & "&vf=" & _
                    PrepTerms(ResultString, "+")
                End If
            End If

            Return Result & "&n=" & CStr(PageSize)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function
    ''Returns a date based on what the 'after' field passes
    Private Function AfterDate(DisplayValue As String) As Date

        ' Maps the fixed display texts to the current local time minus that span: "Two Weeks"
        ' gives now minus 14 days. AddMonths keeps the day of the month but clamps it to the last
        ' day of a shorter month. Any other text, Nothing included, returns Nothing, which for a
        ' Date is its default minimum value. The Exalead builder calls this for its after:
        ' operator.
        Try
            Select Case DisplayValue
                Case "One Day"
                    Return Date.Now().AddDays(-1)

                Case "One Week"
                    Return Date.Now().AddDays(-7)

                Case "Two Weeks"
                    Return Date.Now().AddDays(-14)

                Case "One Month"
                    Return Date.Now().AddMonths(-1)

                Case "Two Months"
                    Return Date.Now().AddMonths(-2)

                Case "Three Months"
                    Return Date.Now().AddMonths(-3)

                Case "Six Months"
                    Return Date.Now().AddMonths(-6)

                Case "One Year"
                    Return Date.Now().AddYears(-1)

                Case "Two Years"
                    Return Date.Now().AddYears(-2)

                Case Else
                    Return Nothing

            End Select
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

End Class
