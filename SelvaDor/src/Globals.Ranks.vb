' Ranks and search results are turned into files or printable text, and URLs are normalised for
' comparison. Rank data arrives as a Collection of ProviderUrlRank objects, keyed by provider name
' and kept in case-insensitive alphabetical order by AddProviderRank and InsertRankObject. That
' collection feeds the CSV, XML and plain-text exporters, and the text form is also what gets
' printed. Result exports read module-level DataViews chosen by the ResultView value, and by
' whether the provider argument equals sAllProviders. Every routine catches its own exceptions and
' logs them, so callers see Nothing, a partial file or no file rather than an exception.
Imports System.Text
Imports System.Data.SqlClient
Imports MetaLib
Imports UrlLib

Partial Public Module Globals

    ''' <summary>
    ''' Serves both as the XML element name for the search target and as a shared key string.
    ''' </summary>
    Public Const sTarget As String = "Target"

    ''' <summary>
    ''' Provider value that makes the result exporters take the all-providers path instead of
    ''' filtering by one provider.
    ''' </summary>
    Public Const sAllProviders As String = "All Providers"

    ''' <summary>
    ''' Returns the names of providers in the entry's provider group that have no row in its
    ''' ProviderLinks table. An unknown group yields an empty collection, and an error yields
    ''' Nothing.
    ''' </summary>
    Public Function FindNoShows(ByVal Entry As SearchCacheEntry) As Collection

        Dim NoShows As New Collection
        Dim PGE As ProviderGroupEntry
        Dim PG As ProviderGroup
        Try
            PG = Classes.FindProviderGroup(Entry.ProviderGroup, Nothing)
            If PG IsNot Nothing Then
                For Each PGE In PG.Providers
                    ' Each name is also the key, so Contains and Remove below work by name. A
                    ' group listing the same name twice makes Add throw, and the function then
                    ' returns Nothing.
                    NoShows.Add(PGE.ProviderName, PGE.ProviderName)
                Next
                Dim dt As DataTable = Entry.MetaResults.Tables("ProviderLinks")
                Dim row As DataRow
                Dim provider As String
                For i As Short = 0 To dt.Rows.Count - 1
                    row = dt.Rows(i)
                    provider = Data.ColValue(row, "Provider", Nothing)
                    If NoShows.Contains(provider) Then
                        NoShows.Remove(provider)
                        ' Once every group member has been seen in the links, no later row can
                        ' change the result, so the scan stops.
                        If NoShows.Count = 0 Then Exit For
                    End If
                Next
            End If
            Return NoShows
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Normalises a URL for comparison: trims it, decodes %XX escapes, drops one trailing slash,
    ''' then strips a leading http or https scheme case-insensitively. Blank input comes back
    ''' unchanged, and an error gives Nothing.
    ''' </summary>
    Public Function GroomURL(ByVal URL As String) As String
        Try

            If Len(Trim(URL)) = 0 Then Return URL

            Dim strURL As String = ReplacePercentChars(Trim(URL))

            ' Only one slash is removed, so a value ending in two slashes still ends in one.
            If Right(strURL, 1) = "/" Then 'This is not really a perfect solution.
                strURL = Trim(Left(strURL, Len(strURL) - 1))
            End If

            If InStr(strURL, "http://", CompareMethod.Text) = 1 Then
                Return Right(strURL, Len(strURL) - 7)
            ElseIf InStr(strURL, "https://", CompareMethod.Text) = 1 Then
                Return Right(strURL, Len(strURL) - 8)
            ElseIf InStr(strURL, "http:", CompareMethod.Text) = 1 Then
                Return Right(strURL, Len(strURL) - 5)
            ElseIf InStr(strURL, "https:", CompareMethod.Text) = 1 Then
                Return Right(strURL, Len(strURL) - 6)
            ElseIf InStr(strURL, "http", CompareMethod.Text) = 1 AndAlso Not (Mid(strURL, 5, 1) Like "[A-Za-z0-9.-]") Then
                Return Right(strURL, Len(strURL) - 4)
            ElseIf InStr(strURL, "https", CompareMethod.Text) = 1 AndAlso Not (Mid(strURL, 6, 1) Like "[A-Za-z0-9.-]") Then
                Return Right(strURL, Len(strURL) - 5)
            Else
                Return strURL
            End If
        Catch Ex As Exception
            LogError(Ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Decodes %XX sequences into single characters. A "%" is kept literally when fewer than two
    ''' characters follow it or when the pair is not valid hex. Whitespace-only input returns an
    ''' empty string.
    ''' </summary>
    Private Function ReplacePercentChars(ByVal Line As String) As String

        Dim i As Short = 0
        Dim C As String
        Dim Hex As Short
        Dim NewLine As String = ""
        Try
            If Len(Trim(Line)) <> 0 Then
                ' i is 1-based to match Mid, and it is advanced past the two hex digits whenever a
                ' sequence is decoded.
                Do While i < Len(Line)
                    i = i + 1
                    C = Mid(Line, i, 1)
                    ' Ensures Mid(Line, i + 1, 2) can return two characters. In "a%2", the "%"
                    ' sits at position 2 of 3, so it is copied as is.
                    If i <= Len(Line) - 2 Then
                        If C = "%" Then
                            Hex = HexValue(Mid(Line, i + 1, 2))
                            ' "%41" gives 65 and becomes "A". "%00" gives 0, so it fails the test
                            ' and stays as literal text.
                            If Hex > 0 And Hex < 256 Then
                                NewLine = NewLine + Chr(Hex)
                                i = i + 2
                            Else
                                NewLine = NewLine + C
                            End If
                        Else
                            NewLine = NewLine + C
                        End If
                    Else
                        NewLine = NewLine + C
                    End If
                Loop
            End If
            Return NewLine
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns the value of a two-character hex string, 0 to 255, or -1 when the input is not
    ''' exactly two hex digits.
    ''' </summary>
    Private Function HexValue(ByVal HexPair As String) As Short
        Try
            If Len(HexPair) = 2 AndAlso IsHex(Microsoft.VisualBasic.Left(HexPair, 1)) AndAlso IsHex(Microsoft.VisualBasic.Right(HexPair, 1)) Then
                Return Convert.ToInt16(HexPair, 16)
            End If
        Catch ex As Exception
        End Try
        Return -1
    End Function

    Private Function IsHex(ByVal Digit As String) As Boolean
        Try
            ' CompareMethod.Text makes lowercase digits such as "f" count as hex.
            Return InStr("1234567890ABCDEF", Digit, CompareMethod.Text) > 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Appends a rank to the provider's entry, first creating that entry in its sorted position if
    ''' the provider is new. A provider can therefore collect several ranks, kept in the order they
    ''' were added.
    ''' </summary>
    Private Sub AddProviderRank(ByRef Ranks As Collection, ByVal Provider As String, ByVal Rank As Short)

        Try
            Dim PR As ProviderUrlRank
            ' VB Collection keys compare case-insensitively, so "Abc" and "ABC" share one entry.
            If Ranks.Contains(Provider) Then
                PR = Ranks.Item(Provider)
            Else
                PR = New ProviderUrlRank(Provider)
                InsertRankObject(Ranks, PR)
            End If
            PR.Ranks.Add(Rank)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Keeps the collection ordered by the upper-cased provider name. The new item goes before the
    ''' first existing item that sorts after it, or at the end. With existing items B and D,
    ''' inserting C places it at position 2.
    ''' </summary>
    Private Sub InsertRankObject(ByRef Ranks As Collection, ByVal URLRank As ProviderUrlRank)
        Try
            Dim Pos As Short
            Dim Existing As ProviderUrlRank
            Dim sort As String
            If Ranks.Count = 0 Then
                Ranks.Add(URLRank, URLRank.Provider)
            Else
                sort = UCase(URLRank.Provider)
                For Pos = 1 To Ranks.Count
                    Existing = CType(Ranks.Item(Pos), ProviderUrlRank)
                    If UCase(Existing.Provider) > sort Then
                        Ranks.Add(URLRank, URLRank.Provider, Pos)
                        Return
                    End If
                Next
                ' No existing name sorted after the new one, so it is placed after the current
                ' last item.
                Ranks.Add(URLRank, URLRank.Provider, , Ranks.Count)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one column per provider in collection order, with an optional header row of provider
    ''' names. When FirstOnly is set, only one row of ranks is written. Otherwise there is one row
    ''' per rank, up to the largest rank count.
    ''' </summary>
    Public Sub ExportRanksCSV(ByVal Ranks As Collection, ByVal File As String, _
                                    ByVal Header As Boolean, ByVal FirstOnly As Boolean, _
                                    Optional ByVal Append As Boolean = False)

        Dim First As Boolean = True
        Dim i As Short
        Dim iMax As Short = 1
        Dim Rank As ProviderUrlRank
        Try
            Dim sw As New IO.StreamWriter(File, Append)
            If Header Then
                For Each Rank In Ranks
                    If First Then
                        First = False
                    Else
                        sw.Write(",")
                    End If
                    sw.Write(Rank.Provider)
                Next
                sw.WriteLine()
            End If
            If Not FirstOnly Then
                For Each Rank In Ranks
                    ' iMax starts at 1, so at least one data row is written even when no provider
                    ' has any ranks.
                    iMax = Max(iMax, Rank.Ranks.Count)
                Next
            End If
            For i = 1 To iMax
                First = True
                For Each Rank In Ranks
                    If First Then
                        First = False
                    Else
                        sw.Write(",")
                    End If
                    ' A provider with no ranks prints 0 on every row. One with fewer ranks than
                    ' the row number leaves an empty cell. For A{3,7}, B{}, C{5}, this gives
                    ' "3,0,5" and then "7,0,".
                    If (Rank.Ranks.Count = 0) Then
                        sw.Write("0")
                    ElseIf Rank.Ranks.Count >= i Then
                        sw.Write(Rank.Ranks(i))
                    End If
                Next
                sw.WriteLine()
            Next

            sw.Close()
            sw.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the whole XML document in memory, then writes it to File, replacing any existing
    ''' content. The optional header records the date, time, search, target and URL. One SiteRank
    ''' element follows per provider.
    ''' </summary>
    Public Sub ExportRanksXML(ByVal Ranks As Collection, ByVal File As String, _
                            ByVal Search As String, ByVal Target As String, ByVal URL As String, _
                            ByVal Header As Boolean, ByVal FirstOnly As Boolean)
        Try

            Dim i As Short = 1
            Dim Rank As ProviderUrlRank

            Dim ms As New IO.MemoryStream
            Dim xmlWriter As New Xml.XmlTextWriter(ms, Encoding.UTF8)
            Dim sr As New IO.StreamReader(ms)

            xmlWriter.Formatting = Xml.Formatting.Indented
            xmlWriter.Indentation = 4
            xmlWriter.WriteStartDocument(True)
            xmlWriter.WriteStartElement("SiteRankings")

            If Header Then
                xmlWriter.WriteStartElement("Date")
                xmlWriter.WriteString(Date.Now.Date.ToShortDateString)
                xmlWriter.WriteEndElement()
                xmlWriter.WriteStartElement("Time")
                ' Hours and minutes are not zero-padded, so 09:05 is written as "9:5".
                xmlWriter.WriteString(Date.Now.TimeOfDay.Hours & ":" & Date.Now.Minute)
                xmlWriter.WriteEndElement()
                xmlWriter.WriteStartElement("Search")
                xmlWriter.WriteString(Search)
                xmlWriter.WriteEndElement()
                xmlWriter.WriteStartElement(sTarget)
                xmlWriter.WriteString(Target)
                xmlWriter.WriteEndElement()
                xmlWriter.WriteStartElement("URL")
                xmlWriter.WriteString(URL)
                xmlWriter.WriteEndElement()
            End If

            If Not FirstOnly Then
                For Each Rank In Ranks
                    ' i ends as the cap on Rank elements per provider: 1 when FirstOnly is set,
                    ' otherwise the largest rank count.
                    i = Max(i, Rank.Ranks.Count)
                Next
            End If

            For Each Rank In Ranks
                AddRankNode(xmlWriter, Rank, i)
            Next
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndDocument()

            ' Flushing before rewinding makes sure everything buffered reaches the MemoryStream
            ' before the reader copies it to the file.
            xmlWriter.Flush()
            ms.Seek(0, IO.SeekOrigin.Begin)
            Dim sw As New IO.StreamWriter(File)
            sw.Write(sr.ReadToEnd)
            sw.Close()

            xmlWriter.Close()

        Catch Ex As Exception
            LogError(Ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one SiteRank element with the provider name and at most iMax of its ranks. A provider
    ''' with no ranks gets only the Provider element.
    ''' </summary>
    Private Sub AddRankNode(ByVal xmlWriter As Xml.XmlTextWriter, ByVal URLRank As ProviderUrlRank, _
                                  ByVal iMax As Short)
        Try
            xmlWriter.WriteStartElement("SiteRank")
            xmlWriter.WriteStartElement("Provider")
            xmlWriter.WriteString(URLRank.Provider)
            xmlWriter.WriteEndElement()
            Dim i As Short
            For i = 1 To Min(iMax, URLRank.Ranks.Count)
                xmlWriter.WriteStartElement("Rank")
                xmlWriter.WriteString(URLRank.Ranks(i))
                xmlWriter.WriteEndElement()
            Next
            xmlWriter.WriteEndElement()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the same text that CreateRanksText produces, appending or overwriting according to
    ''' Append.
    ''' </summary>
    Public Sub ExportRanksText(ByVal Ranks As Collection, ByVal File As String, _
                        ByVal Search As String, ByVal Target As String, ByVal URL As String, _
                        ByVal Header As Boolean, ByVal FirstOnly As Boolean, _
                        ByVal Append As Boolean)
        Dim str As String = ""
        Try
            str = CreateRanksText(Ranks, Search, Target, URL, Header, FirstOnly)
            ' Comparing a String to Nothing treats it as empty, so the file is left untouched both
            ' when the text builder failed and when it returned an empty string.
            If str <> Nothing Then
                Dim sw As New IO.StreamWriter(File, Append)
                sw.WriteLine(str)
                sw.Close()
                sw.Dispose()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Sends the same text report to the form's printing routine instead of to a file.
    ''' </summary>
    Public Sub PrintRanksCollection(ByVal Ranks As Collection, ByVal Search As String, ByVal Target As String, ByVal URL As String, _
                               ByVal Header As Boolean, ByVal FirstOnly As Boolean)
        Dim str As String = ""
        Try
            str = CreateRanksText(Ranks, Search, Target, URL, Header, FirstOnly)
            If str <> Nothing Then
                frmSelvaDor.PrintDoc(str, True)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a text report with one line per provider. Each line holds the name, padding and a
    ''' comma-separated list of ranks, or "(Not Found)" when the provider has none.
    ''' </summary>
    Public Function CreateRanksText(ByVal Ranks As Collection, ByVal Search As String, ByVal Target As String, ByVal URL As String, _
                                    ByVal Header As Boolean, ByVal FirstOnly As Boolean) As String

        Dim i As Short
        Dim s As String = ""
        Dim MaxLen As Short = 0
        Dim i2 As Short = 1
        Dim Rank As ProviderUrlRank
        Try

            If Header Then
                s = s + vbNewLine + Search + vbNewLine
                s = s + "  Search Target: " + Target + vbNewLine
                s = s + "  Target URL: " + URL + vbNewLine + vbNewLine
            End If

            For Each Rank In Ranks
                ' MaxLen is the longest provider name, and every name is padded to MaxLen + 4 so
                ' the rank lists line up. With "Ab" and "Wxyz", MaxLen is 4 and "Ab" is followed
                ' by 6 spaces.
                MaxLen = Max(MaxLen, Len(Rank.Provider))
            Next
            If Not FirstOnly Then
                For Each Rank In Ranks
                    ' i2 starts at 1, so FirstOnly limits each line to its first rank.
                    i2 = Max(i2, Rank.Ranks.Count)
                Next
            End If

            For Each Rank In Ranks
                s = s & Rank.Provider & Space(MaxLen + 4 - Len(Rank.Provider))
                If Rank.Ranks.Count = 0 Then
                    s += "(Not Found)"
                Else
                    For i = 1 To Min(i2, Rank.Ranks.Count)
                        If i > 1 Then
                            s += ", "
                        End If
                        s = s & Rank.Ranks(i)
                    Next
                End If
                s += vbNewLine
            Next
            Return s

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes results as CSV, with an optional quoted Title, Description and URL header row. Rows
    ''' come from the all-providers routine when Provider equals sAllProviders, or from the
    ''' single-provider routine otherwise.
    ''' </summary>
    Public Sub ExportResultssCSV(ByVal ResultView As ResultViews, ByVal File As String, _
                                    ByVal Provider As String, ByVal Header As Boolean, ByVal Append As Boolean)
        Dim str As String = ""
        Try
            Dim sw As New IO.StreamWriter(File, Append)
            If Header Then
                str = """Title"",""Description"",""URL""" + vbNewLine
            End If
            If Provider = sAllProviders Then
                str += AllProvidersTextResults(ResultView, True)
            Else
                str += MetaProviderTextResults(ResultView, Provider, True)
            End If
            sw.WriteLine(str)
            sw.Close()
            sw.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same CSV layout, but the rows come from an explicit collection of selected results.
    ''' </summary>
    Public Sub ExportResultssCSV(ByVal Results As Collection, ByVal File As String, _
                                   ByVal Header As Boolean, ByVal Append As Boolean)

        Dim str As String = ""
        Try
            Dim sw As New IO.StreamWriter(File, Append)
            If Header Then
                str = """Title"",""Description"",""URL""" + vbNewLine
            End If
            str += SelectedTextResults(Results, True)
            sw.WriteLine(str)
            sw.Close()
            sw.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes results as XML. For all providers, it takes the ranked ad or link view, capped at
    ''' ResultLimitTotal. For one provider, it finds that provider's rows, then resolves each URL
    ''' through the matching URL view. Output replaces the file's contents.
    ''' </summary>
    Public Sub ExportResultsXML(ByVal ResultView As ResultViews, ByVal File As String, _
                                           ByVal Provider As String, ByVal Search As String, _
                                           ByVal Target As String, ByVal Header As Boolean)

        Try

            Dim EntryView As DataRowView = Nothing
            Dim EntryArray As DataRowView() = Nothing

            Dim i As Short
            Dim sURL As DataRowView()

            Dim ms As New IO.MemoryStream
            Dim xmlWriter As New Xml.XmlTextWriter(ms, Encoding.UTF8)
            Dim sr As New IO.StreamReader(ms)

            xmlWriter.Formatting = Xml.Formatting.Indented
            xmlWriter.Indentation = 4
            xmlWriter.WriteStartDocument(True)
            xmlWriter.WriteStartElement("Results")

            If Header Then
                WriteResultsXMLHeader(xmlWriter, Provider, Search, Target)
            End If

            If Provider = sAllProviders Then
                ' Each view is checked only for the result kind it serves, so a missing ad view
                ' does not block a link export, and the reverse.
                If (ResultView = ResultViews.RV_ADS AndAlso dvAdLinkRank IsNot Nothing) OrElse (ResultView <> ResultViews.RV_ADS AndAlso dvLinkRank IsNot Nothing) Then
                    If ResultView = ResultViews.RV_ADS Then
                        For i = 0 To Min(ResultLimitTotal, dvAdLinkRank.Count) - 1
                            AddResultNode(xmlWriter, dvAdLinkRank(i))
                        Next
                    Else
                        For i = 0 To Min(ResultLimitTotal, dvLinkRank.Count) - 1
                            AddResultNode(xmlWriter, dvLinkRank(i))
                        Next
                    End If
                End If
            Else
                If ResultView = ResultViews.RV_ADS Then
                    If dvAdPLinkProvider IsNot Nothing Then
                        EntryArray = dvAdPLinkProvider.FindRows(Provider)
                    End If
                Else
                    If dvPLinkProvider IsNot Nothing Then
                        EntryArray = dvPLinkProvider.FindRows(Provider)
                    End If
                End If
                If EntryArray IsNot Nothing Then
                    For Each EntryView In EntryArray
                        If ResultView = ResultViews.RV_ADS Then
                            sURL = dvAdLinkURL.FindRows(EntryView.Item("URL"))
                        Else
                            sURL = dvLinkURL.FindRows(EntryView.Item("URL"))
                        End If
                        ' UBound of -1 means the URL has no row in the URL view, so that entry is
                        ' skipped. When there are several matches, only the first is written.
                        If Not UBound(sURL) = -1 Then
                            AddResultNode(xmlWriter, sURL(0))
                        End If
                    Next
                End If
            End If

            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndDocument()

            xmlWriter.Flush()
            ms.Seek(0, IO.SeekOrigin.Begin)
            Dim sw As New IO.StreamWriter(File)
            sw.Write(sr.ReadToEnd)
            sw.Close()

            xmlWriter.Close()

        Catch Ex As Exception
            LogError(Ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes one Result element with Title, Desc and URL read from the row. Values pass through
    ''' ExpandXMLChars and are written with WriteRaw, so the writer adds no escaping of its own, and
    ''' whatever that function returns lands in the file as is.
    ''' </summary>
    Private Sub AddResultNode(ByVal xmlWriter As Xml.XmlTextWriter, ByVal Entry As Object)
        Try
            xmlWriter.WriteStartElement("Result")
            Dim Title As String = ExpandXMLChars(Data.ColValue(Entry, "Title"))
            Dim desc As String = ExpandXMLChars(Data.ColValue(Entry, "Desc"))
            Dim URL As String = ExpandXMLChars(Data.ColValue(Entry, "URL"))
            xmlWriter.WriteStartElement("Title")
            xmlWriter.WriteRaw(Title)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement("Desc")
            xmlWriter.WriteRaw(desc)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteStartElement("URL")
            xmlWriter.WriteRaw(URL)
            xmlWriter.WriteEndElement()
            xmlWriter.WriteEndElement()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Module
