' Builds a sample search-results web page as one HTML string by filling placeholder tokens in
' template fragments held on the form. CreateBrowserResultsPage drives the work in a fixed order:
' the styled header and provider title, a link bar, one entry per row of dvSampleLinkRank, the
' link bar again, then the footer pieces. The page text is passed ByRef from step to step, and
' each step appends to it. Style values come from the form's tWeb* settings, while source lines,
' checker links and the provider lookup depend on Globals. Each method catches its own exceptions,
' logs them through Globals.LogError and carries on, so a failed step leaves the page without that
' part.
Partial Public Class frmColorFontWeb
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Create The Web Page "

    Private Function PrepHeader() As String
        Try
            Dim Header As String = PageHeader

            Select Case tWebBackMode
                Case "C"
                    Header = Header.Replace("###BACK###", "style=" & Globals.Qt("background-color:#" & Me.tWebBackColor & ";"))
                Case "T"
                    Header = Header.Replace("###BACK###", "background=" & Globals.Qt(Me.tWebBackTexture))
                Case "I"
                    Header = Header.Replace("###BACK###", "background=" & Globals.Qt(Me.tWebBackTexture) & " bgproperties=" & Globals.Qt("fixed"))
                Case "N"
                    Header = Header.Replace("###BACK###", "")
            End Select
            Header = Header.Replace("###MN", tWebMetaFontName)
            Header = Header.Replace("###MS", tWebMetaFontSize)
            Header = Header.Replace("###MW", tWebMetaFontWeight)
            Header = Header.Replace("###MC", "#" & tWebMetaFontColor)

            Header = Header.Replace("###FN", tWebFindFontName)
            Header = Header.Replace("###FS", tWebFindFontSize)
            Header = Header.Replace("###FW", tWebFindFontWeight)
            Header = Header.Replace("###FC", "#" & tWebFindFontColor)

            Header = Header.Replace("###HN", tWebHeadFontName)
            Header = Header.Replace("###HS", tWebHeadFontSize)
            Header = Header.Replace("###HW", tWebHeadFontWeight)
            Header = Header.Replace("###HC", "#" & tWebHeadFontColor)

            Header = Header.Replace("###TN", tWebTitleFontName)
            Header = Header.Replace("###TS", tWebTitleFontSize)
            Header = Header.Replace("###TW", tWebTitleFontWeight)
            Header = Header.Replace("###TC", "#" & tWebTitleFontColor)

            Header = Header.Replace("###DN", tWebDescFontName)
            Header = Header.Replace("###DS", tWebDescFontSize)
            Header = Header.Replace("###DW", tWebDescFontWeight)
            Header = Header.Replace("###DC", "#" & tWebDescFontColor)

            Header = Header.Replace("###LN", tWebLinkFontName)
            Header = Header.Replace("###LS", tWebLinkFontSize)
            Header = Header.Replace("###LW", tWebLinkFontWeight)
            Header = Header.Replace("###LC", "#" & tWebLinkFontColor)

            Header = Header.Replace("###SN", tWebSourceFontName)
            Header = Header.Replace("###SS", tWebSourceFontSize)
            Header = Header.Replace("###SW", tWebSourceFontWeight)
            Header = Header.Replace("###SC", "#" & tWebSourceFontColor)

            ' CSS Links Section

            Header = Header.Replace("###CN", Me.tWebCountFontName)
            Header = Header.Replace("###CS", Me.tWebCountFontSize)
            Header = Header.Replace("###CW", Me.tWebCountFontWeight)
            Header = Header.Replace("###CC", "#" & Me.tWebCountFontColor)

            Header = Header.Replace("###VN", Me.tWebViewFontName)
            Header = Header.Replace("###VS", Me.tWebViewFontSize)
            Header = Header.Replace("###VW", Me.tWebViewFontWeight)
            Header = Header.Replace("###VC", "#" & Me.tWebViewFontColor)

            Header = Header.Replace("###ON", Me.tWebOtherFontName)
            Header = Header.Replace("###OS", Me.tWebOtherFontSize)
            Header = Header.Replace("###OW", Me.tWebOtherFontWeight)
            Header = Header.Replace("###OC", "#" & Me.tWebOtherFontColor)

            Header = Header.Replace("###PN", Me.tWebPagesFontName)
            Header = Header.Replace("###PS", Me.tWebPagesFontSize)
            Header = Header.Replace("###PW", Me.tWebPagesFontWeight)
            Header = Header.Replace("###PC", "#" & Me.tWebPagesFontColor)

            Header = Header.Replace("###EN", Me.tWebTestFontName)
            Header = Header.Replace("###ES", Me.tWebTestFontSize)
            Header = Header.Replace("###EW", Me.tWebTestFontWeight)
            Header = Header.Replace("###EC", "#" & Me.tWebTestFontColor)

            Header = Header.Replace("###KN", Me.tWebTLinksFontName)
            Header = Header.Replace("###KS", Me.tWebTLinksFontSize)
            Header = Header.Replace("###KW", Me.tWebTLinksFontWeight)
            Header = Header.Replace("###KC", "#" & Me.tWebTLinksFontColor)

            Return Header

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Count is captured once before any output, and the same text is shown in both link bars. On
    ''' any exception this returns Nothing rather than a partial page.
    ''' </summary>
    Private Function CreateBrowserResultsPage(ByVal ProviderName As String) As String
        Dim Page As String = ""
        Dim AltFileName As String = ""
        Dim i As Int16
        Try
            Dim Count As String = dvSampleLinkRank.Count.ToString

            Me.CreateBrowserPageHeader(Page, ProviderName)
            Me.CreateBrowserPageLinks(Page, ProviderName, Count, AltFileName)
            CreateBrowserResultsListAP(Me.dvSampleLinkRank, Page)

            Me.CreateBrowserPageLinks(Page, ProviderName, Count, AltFileName)
            ' PageFooter is an array of fragments joined in index order. LBound and UBound are
            ' used, so whatever bounds it has are honoured.
            For i = LBound(Me.PageFooter) To UBound(Me.PageFooter)

                Page = Page & Me.PageFooter(i)

            Next i
            Return Page

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Order matters here: the header from PrepHeader must come before the title, whose
    ''' ###PROVIDER### token is replaced with the name of the page being built.
    ''' </summary>
    Private Sub CreateBrowserPageHeader(ByRef Page As String, ByVal ProviderName As String)
        Try
            Page &= PrepHeader()

            Page &= (Me.PageTitle.Replace("###PROVIDER###", ProviderName) & "<hr>")

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the bar that goes above and below the results. It holds the result count, the current
    ''' view shown as plain "Results", and a link to the "Ads" view. ###VIEWURL### is emptied in the
    ''' combined text, so every view link gets an empty target.
    ''' </summary>
    Private Sub CreateBrowserPageLinks(ByRef Page As String, ByVal ProviderName As String, ByVal Count As String, ByVal AltFileName As String)
        Try
            Dim Content As String

            Content = Me.PageCount.Replace("###COUNT###", Count)
            Content = Content & Me.PageView.Replace("###VIEW###", "Results")
            Content = Content & Me.PageViewLink.Replace("###VIEW###", "Ads") & "<br>"
            Content = Content.Replace("###VIEWURL###", "")
            Page = Page & Content
            ' With only one provider in the group there are no other pages to list, so the line of
            ' provider pages is left out.
            If SampleGroup.Providers.Count > 1 Then
                CreateBrowserOtherPagesLine(ProviderName, Page)
            End If

            Page &= ("<br><hr>")

            Page = Page & ("<br>")

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region " Add the Results To The Page "

    ''' <summary>
    ''' Each row must have URL, Title and Desc columns, read through Data.ColValue. Title,
    ''' description and URL are escaped by HTMLText before they are placed in the page. The Int16
    ''' counter limits the loop to 32,767 rows. Beyond that the overflow is caught and logged, and
    ''' the entries already appended stay on Page.
    ''' </summary>
    Public Sub CreateBrowserResultsListAP(ByVal ResultsDataView As DataView, ByRef Page As String)
        Dim dr As DataRowView
        Dim URL As String = ""
        Dim Sources As String = Nothing
        Try
            For i As Int16 = 0 To ResultsDataView.Count - 1
                dr = ResultsDataView(i)
                URL = Data.ColValue(dr, "URL", Nothing)
                ' Sources is looked up with the raw URL, before escaping. It is only computed when
                ' source display is on, and CreateBrowserResultEntry reads it only under the same
                ' flag.
                If Globals.bShowSourcesBrw Then
                    Sources = Me.Sources(URL)
                End If
                CreateBrowserResultEntry(Me.HTMLText(Data.ColValue(dr, "Title", Nothing)), Me.HTMLText(Data.ColValue(dr, "Desc", Nothing)), Me.HTMLText(URL), Sources, Page)
            Next i


        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub CreateBrowserResultEntry(ByVal Title As String, ByVal Description As String, ByVal URL As String, ByVal Sources As String, ByRef Page As String)
        Dim st As String = ""
        Try
            ' The 100-character cut is applied to the already escaped URL. An entity such as &lt;
            ' can therefore count for four characters of the limit.
            If Len(URL) > 100 Then
                URL = Microsoft.VisualBasic.Left(URL, 100)
            End If
            Dim sLine As String

            sLine = Me.ResTitle.Replace("###TITLE###", Title)
            If UCase(Microsoft.VisualBasic.Left(URL, 4)) <> "HTTP" Then
                sLine = sLine.Replace("###TITLE-URL###", "")
            Else
                sLine = sLine.Replace("###TITLE-URL###", "")
            End If

            Page &= sLine


            ' Each piece from BreakDescLine is followed by "</br>", the last one included. A
            ' 150-character description with a space at index 70 gives two pieces of 70 and 80
            ' characters.
            Dim Lines As Microsoft.VisualBasic.Collection = Me.BreakDescLine(Description)
            Dim DescLine As String
            For Each DescLine In Lines
                st = st & DescLine & "</br>"
            Next

            sLine = Me.ResDesc.Replace("###DESCRIPTION###", st)

            Page &= sLine

            sLine = Me.ResURL.Replace("###URL###", URL)
            Page &= sLine

            ' The checker line is built from the truncated, escaped URL that is shown on the page.
            If Globals.bShowCheckersBrw Then
                Page &= Me.CheckURLLine(URL)
            End If

            If Globals.bShowSourcesBrw Then
                sLine = Me.ResSource.Replace("###SOURCE###", Sources)
                Page &= sLine
            End If

            Page &= Me.ResGap

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Splits text into pieces of at most 90 characters, breaking at a character that is not a
    ''' letter or digit. The scan starts at index 90, the 91st character, and walks back until it
    ''' finds such a character. For example, with a space at index 85 of a 100-character text, the
    ''' first piece is characters 0 to 84. The remainder, of 15 characters, starts with that space.
    ''' If everything from index 90 down to index 2 is a letter or digit, the count reaches 1 and is
    ''' reset to 90, giving a hard cut. Text of 90 characters or fewer is returned as a single
    ''' piece.
    ''' </summary>
    Private Function BreakDescLine(ByVal Description As String) As Microsoft.VisualBasic.Collection
        Dim Line As New Microsoft.VisualBasic.Collection
        Try
            Dim LetterCount
            While Len(Description) > 90
                LetterCount = 90
                While Char.IsLetterOrDigit(Description, LetterCount) And LetterCount > 1
                    LetterCount -= 1
                End While
                If LetterCount = 1 Then LetterCount = 90
                Line.Add(Microsoft.VisualBasic.Left(Description, LetterCount))
                Description = Microsoft.VisualBasic.Right(Description, Len(Description) - LetterCount)

            End While
            Line.Add(Description)
            Return Line
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Skip is the name of the page being built. That entry is written as plain text with ResPage,
    ''' and every other entry is a link with ResPageLink and an empty ###PAGE-URL###. "All
    ''' Providers" always comes first, followed by the group's providers in collection order.
    ''' </summary>
    Private Sub CreateBrowserOtherPagesLine(ByVal Skip As String, ByRef Page As String)
        Dim Line As String = ""
        Try
            Page &= PageLinks
            If Skip = "All Providers" Then
                Line &= ResPage.Replace("###PAGE###", "All Providers")
            Else
                Line &= ResPageLink.Replace("###PAGE###", "All Providers")
                Line = Line.Replace("###PAGE-URL###", "")
            End If
            Page &= Line
            Dim pge As ProviderGroupEntry
            Dim pr As Provider
            For Each pge In Me.SampleGroup.Providers
                pr = FindProvider(pge.ProviderName)
                ' Providers with no parser are left out, as are names in neither provider list,
                ' for which FindProvider returns Nothing.
                If pr IsNot Nothing AndAlso pr.Parser <> Nothing Then
                    If pge.ProviderName = Skip Then
                        Line = ResPage.Replace("###PAGE###", pge.ProviderName)
                    Else
                        Line = ResPageLink.Replace("###PAGE###", pge.ProviderName)
                        Line = Line.Replace("###PAGE-URL###", "")
                    End If
                    Page = Page & Line
                End If
            Next
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Starts from the TestLinks template and fills one token per known checker name: ###WOT###,
    ''' ###MC### and ###NSW###. Checkers with any other name are ignored, and a token whose checker
    ''' is absent stays in the line. A checker URL containing "~~~" gets the stripped address in its
    ''' place; otherwise the address is appended. On an exception the line built so far is returned.
    ''' </summary>
    Private Function CheckURLLine(ByVal TestURL As String) As String
        Dim Line As String = TestLinks
        Dim strURL As String
        Try
            strURL = Globals.StripURL(TestURL)
            For Each Checker As SiteChecker In Globals.SiteCheckers
                Dim URL As String = Checker.URL
                Dim Name As String = Checker.Name
                Select Case Name
                    Case "Web Of Trust"
                        If InStr(URL, "~~~") <> 0 Then
                            URL = URL.Replace("~~~", strURL)
                        Else
                            URL &= strURL
                        End If
                        Line = Line.Replace("###WOT###", URL)
                    Case "McAfee SiteAdvisor"
                        If InStr(URL, "~~~") <> 0 Then
                            URL = URL.Replace("~~~", strURL)
                        Else
                            URL &= strURL
                        End If
                        Line = Line.Replace("###MC###", URL)
                    Case "Norton Safe Web"
                        If InStr(URL, "~~~") <> 0 Then
                            URL = URL.Replace("~~~", strURL)
                        Else
                            URL &= strURL
                        End If
                        Line = Line.Replace("###NSW###", URL)
                End Select
            Next
            Return Line
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
            Return Line
        End Try
    End Function

    ''' <summary>
    ''' BaseProviders is searched before MyProviders, so a name found in both resolves to the base
    ''' provider. A name found in neither, or a lookup that throws, yields Nothing.
    ''' </summary>
    Private Function FindProvider(ByVal ProviderName As String) As Provider
        Try
            If Globals.BaseProviders.Contains(ProviderName) Then
                Return CType(Globals.BaseProviders(ProviderName), Provider)
            End If
            If Globals.MyProviders.Contains(ProviderName) Then
                Return CType(Globals.MyProviders(ProviderName), Provider)
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Only "&lt;" and "&gt;" are turned into entities; ampersands and quotes pass through
    ''' unchanged. In Visual Basic a string compared with Nothing is treated as empty, so both
    ''' Nothing and "" fall through to return Nothing.
    ''' </summary>
    Private Function HTMLText(ByVal Source As String) As String
        Dim Text As String = Source
        Try
            If Text <> Nothing Then
                Text = Text.Replace("<", "&lt;")
                Text = Text.Replace(">", "&gt;")
                Return Text
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

#End Region

End Class
