' Loads a saved search entry from an XML file into a SearchCacheEntry, and saves the user's option
' settings to an XML file in the application directory. ReadSearchEntry reads the file into one
' DataSet, fills the common fields from fixed row positions in the "Common" table, then picks
' helper restorers by search mode: advanced parameters, form terms, providers, or copies of the
' link result tables. Each routine catches its own exceptions and passes them to LogError, so a
' bad file leaves the entry partly filled rather than raising to the caller. SaveUserOptions
' builds the preferences DataSet, writes every setting into a single row, adds paste values, then
' writes the XML.
Partial Module Data
    'save data

    'load a search entry table
    Public Sub ReadSearchEntry(ByVal FullName As String,
            ByRef SearchEntry As SearchCacheEntry)
        Dim FileDataSet As New DataSet
        Dim SavedTabEntry As DataTable

        Try
            ' ReadXml builds every table from the file, and each table is then looked up by name;
            ' all the restore helpers below read from this one DataSet.
            FileDataSet.ReadXml(FullName)
            'we are running with a single DS

            'get the basic elements of the saved tab form
            SavedTabEntry = FileDataSet.Tables("Common")
            ' Fields come from fixed row positions rather than names: rows 0 to 4 are common to
            ' all modes and row 5 holds the mode-specific value. A file with too few rows raises
            ' an index error, which is logged, and fields assigned before that row stay set on the
            ' caller's entry, since it is passed ByRef.
            With SavedTabEntry
                SearchEntry.Added = ColValue(.Rows(0), cValue)
                ' Val reads the leading number of the text, so "2" gives 2 and text with no number
                ' gives 0.
                SearchEntry.SearchMode = CInt(Val(ColValue(.Rows(1), cValue)))
                SearchEntry.Meta = BoolVal(ColValue(.Rows(2), cValue))
                SearchEntry.ProviderGroup = ColValue(.Rows(3), cValue)
                SearchEntry.Desc = ColValue(.Rows(4), cValue)
                ' Meta decides the link tables only in simple mode; advanced mode always restores
                ' them, and form and automatic modes never do.
                Select Case SearchEntry.SearchMode
                    Case SearchModes.SM_SIMPLE
                        SearchEntry.Target = ColValue(.Rows(5), cValue)
                        If SearchEntry.Meta Then
                            RestoreMetaResultTables(SearchEntry, FileDataSet)
                        End If
                    Case SearchModes.SM_ADVANCED
                        ' The collection must exist before RestoreAdvancedEntryParams runs,
                        ' because that routine adds to it without creating it.
                        SearchEntry.AdvancedParams = New Collection
                        RestoreAdvancedEntryParams(FileDataSet,
                            SearchEntry)
                        RestoreMetaResultTables(SearchEntry, FileDataSet)
                    Case SearchModes.SM_FORM
                        ' Form mode restores terms and providers and takes row 5 as the form name,
                        ' so Target is not set in this mode.
                        RestoreFormTerms(FileDataSet, SearchEntry)
                        RestoreProviders(FileDataSet, SearchEntry)
                        SearchEntry.FormName = ColValue(.Rows(5), cValue)
                    Case SearchModes.SM_MATIC
                        RestoreProviders(FileDataSet, SearchEntry)
                        SearchEntry.Target = ColValue(.Rows(5), cValue)
                End Select
            End With

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads twelve advanced parameters by row position and stores each under a fixed key, so
    ''' callers can fetch a value by name, such as the "Domain" value from row 4. If the table is
    ''' missing, the collection stays empty. If it has fewer than twelve rows, the keys before the
    ''' missing row are added and the index error is logged.
    ''' </summary>
    Private Sub RestoreAdvancedEntryParams(ByVal EntryDataSet As DataSet,
            ByRef SearchEntry As SearchCacheEntry)
        Dim APtable As DataTable

        Try
            APtable = EntryDataSet.Tables("AdvancedParams")
            If APtable IsNot Nothing Then
                With SearchEntry.AdvancedParams
                    .Add(ColValue(APtable.Rows(0), cValue), "Age")
                    .Add(ColValue(APtable.Rows(1), cValue), "AllWords")
                    .Add(ColValue(APtable.Rows(2), cValue), "AnyWords")
                    .Add(ColValue(APtable.Rows(3), cValue), "Content")
                    .Add(ColValue(APtable.Rows(4), cValue), "Domain")
                    .Add(ColValue(APtable.Rows(5), cValue), "ExactPhrase")
                    .Add(ColValue(APtable.Rows(6), cValue), "Format")
                    .Add(ColValue(APtable.Rows(7), cValue), "Language")
                    .Add(ColValue(APtable.Rows(8), cValue), "LinksTo")
                    .Add(ColValue(APtable.Rows(9), cValue), "Location")
                    .Add(ColValue(APtable.Rows(10), cValue), "NotWords")
                    .Add(ColValue(APtable.Rows(11), cValue), "Region")
                End With
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    'restore form-defined query terms
    Public Sub RestoreFormTerms(ByVal EntryDataSet As DataSet,
            ByRef SearchEntry As SearchCacheEntry)
        ' The collection is replaced before the table is read, so when the table cannot be read
        ' the entry ends up with an empty collection rather than the previous terms.
        Dim FormList As DataTable, FormRow As DataRow

        Try
            SearchEntry.FormTerms = New Collection
            FormList = EntryDataSet.Tables("FormTerms")
            ' Terms keep the row order of the file and are added without keys, so they are reached
            ' by position; each value comes from column "P".
            For Each FormRow In FormList.Rows
                SearchEntry.FormTerms.Add(ColValue(FormRow, "P"))
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    'restore search result provider data
    Public Sub RestoreProviders(ByVal EntryDataSet As DataSet,
            ByRef SearchEntry As SearchCacheEntry)
        Dim ProviderList As DataTable, ProvRow As DataRow

        Try
            ' As with form terms, the old provider list is discarded first, and each provider is
            ' taken from column "P" in file order.
            SearchEntry.Providers = New Collection
            ProviderList = EntryDataSet.Tables("Providers")
            For Each ProvRow In ProviderList.Rows
                SearchEntry.Providers.Add(ColValue(ProvRow, "P"))
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the link tables from the loaded file into the entry's MetaResults DataSet, creating
    ''' that DataSet only when the entry has none, so tables are added next to any already present.
    ''' </summary>
    Private Sub RestoreMetaResultTables(ByRef SearchEntry As SearchCacheEntry,
            ByVal FileDataSet As DataSet)

        Try
            With SearchEntry
                If .MetaResults Is Nothing Then
                    .MetaResults = New DataSet
                End If
                ' Links acts as the gate: ProviderLinks is copied whenever Links exists, while the
                ' two ad tables are copied only when present.
                If FileDataSet.Tables.Contains("Links") Then
                    'note we now only add these two new linktables to existing
                    .MetaResults.Tables.Add(FileDataSet.Tables("Links").Copy)
                    ' Copy is needed because a DataTable can belong to only one DataSet at a time;
                    ' adding the file's own table would raise an error. If MetaResults already
                    ' holds a table of the same name, Add raises a duplicate-name error, which is
                    ' logged, and the later tables are not added.
                    .MetaResults.Tables.Add(FileDataSet.Tables("ProviderLinks").Copy)
                    If FileDataSet.Tables.Contains("AdLinks") Then
                        .MetaResults.Tables.Add(FileDataSet.Tables("AdLinks").Copy)
                    End If
                    If FileDataSet.Tables.Contains("AdProviderLinks") Then
                        .MetaResults.Tables.Add(FileDataSet.Tables("AdProviderLinks").Copy)
                    End If
                End If
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each row of the Links and ProviderLinks tables to the debug output, one line per row,
    ''' in the form "0: URL, Title, Desc" and then "0: URL, Provider", with a blank line between the
    ''' two lists. Debug.WriteLine produces output only in builds with DEBUG defined.
    ''' </summary>
    Public Sub DumpLinkTables(ByVal dsLinks As DataSet)
        'diagnostic for large DS
        Dim dt As DataTable, dtPL As DataTable, dr As DataRow
        ' An Integer counter covers every row index a DataTable can hold.
        Dim i As Integer

        dt = dsLinks.Tables("Links")
        dtPL = dsLinks.Tables("ProviderLinks")

        Try
            For i = 0 To dt.Rows.Count - 1
                dr = dt.Rows(i)
                Debug.WriteLine(CStr(i) & ": " & dr.Item("URL") & ", " &
                    dr.Item("Title") & ", " & dr.Item("Desc"))
            Next
            Debug.WriteLine("")
            For i = 0 To dtPL.Rows.Count - 1
                dr = dtPL.Rows(i)
                Debug.WriteLine(CStr(i) & ": " & dr.Item("URL") & ", " &
                    dr.Item("Provider"))
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Gathers the current option values into the UserOptions table of a new preferences DataSet
    ''' and writes it to UserPref.XML, replacing the previous file. Numbers are stored as text,
    ''' booleans through TorF, fonts through FontToDesc and colors as ARGB integers.
    ''' </summary>
    Public Sub SaveUserOptions()
        Dim UserPrefs As DataSet, Settings As DataTable

        UserPrefs = MakeUserPrefsDataSet()
        Try
            Settings = UserPrefs.Tables(UserOptions)
            ' Rows.Add with no arguments appends one row filled with column defaults; every
            ' SetNamedColumn call below passes the same trailing 0, so all settings go into that
            ' one place.
            Settings.Rows.Add()
            SetNamedColumn(Settings, cLimitP, CStr(ResultLimitProvider), 0)
            SetNamedColumn(Settings, cLimitT, CStr(ResultLimitTotal), 0)
            SetNamedColumn(Settings, cBaseURL, TorF(bBaseURLs), 0)
            SetNamedColumn(Settings, cChkFavs, TorF(bCheckFavURLs), 0)
            SetNamedColumn(Settings, cFstEx, TorF(bFastExit), 0)
            ' Val keeps only the leading number, so a limit of "30 days" is saved as "30" and text
            ' with no digits as "0".
            SetNamedColumn(Settings, cCacheLim, CStr(Val(CacheDayLimit)), 0)
            SetNamedColumn(Settings, cMyZip, LocalZip, 0)
            SetNamedColumn(Settings, cSources, TorF(bShowSources), 0)
            SetNamedColumn(Settings, cPreTest, TorF(bPreTest), 0)
            ' The tester is read straight from the options form's combo box text rather than from
            ' a stored variable, so that form must be available when saving.
            SetNamedColumn(Settings, cTester, frmOptions.cboSiteTester.Text, 0)
            SetNamedColumn(Settings, cFTextLim, CStr(Val(FetchTextLimit)), 0)
            'font colors and background images
            SetNamedColumn(Settings, cGroupHeadFont, FontToDesc(GroupHeadFont), 0)
            SetNamedColumn(Settings, cGroupTreeFont, FontToDesc(GroupTreeFont), 0)
            SetNamedColumn(Settings, cSearchLabelFont, FontToDesc(SearchLabelFont), 0)
            SetNamedColumn(Settings, cSearchCboFont, FontToDesc(SearchCboFont), 0)
            ' ToArgb packs alpha, red, green and blue into one signed integer, so opaque red is
            ' saved as -65536.
            SetNamedColumn(Settings, cGroupHeadFore,
                CStr(GroupHeadFore.ToArgb), 0)
            SetNamedColumn(Settings, cGroupHeadBack,
                CStr(GroupHeadBack.ToArgb), 0)
            SetNamedColumn(Settings, cGroupTreeFore,
                CStr(GroupTreeFore.ToArgb), 0)
            SetNamedColumn(Settings, cGroupTreeBack,
                CStr(GroupTreeBack.ToArgb), 0)
            SetNamedColumn(Settings, cSearchLabel,
                CStr(SearchLabel.ToArgb), 0)
            SetNamedColumn(Settings, cSearchPanel,
                CStr(SearchPanel.ToArgb), 0)
            SetNamedColumn(Settings, cSearchCboFore,
                CStr(SearchCboFore.ToArgb), 0)
            SetNamedColumn(Settings, cSearchCboBack,
                CStr(SearchCboBack.ToArgb), 0)

            SetNamedColumn(Settings, cTitleFont, FontToDesc(TitleFont), 0)
            SetNamedColumn(Settings, cDescFont, FontToDesc(DescFont), 0)
            SetNamedColumn(Settings, cURLFont, FontToDesc(URLFont), 0)
            SetNamedColumn(Settings, cSourceFont, FontToDesc(SourceFont), 0)

            SetNamedColumn(Settings, cTitleColor, CStr(TitleColor.ToArgb), 0)
            SetNamedColumn(Settings, cDescColor, CStr(DescColor.ToArgb), 0)
            SetNamedColumn(Settings, cURLColor, CStr(URLColor.ToArgb), 0)
            SetNamedColumn(Settings, cSourceColor, CStr(SourceColor.ToArgb), 0)
            SetNamedColumn(Settings, cBackgroundColor, CStr(BackgroundColor.ToArgb), 0)

            'more options
            SetNamedColumn(Settings, cTopMost, TorF(bMiniTopmost), 0)
            SetNamedColumn(Settings, cBrwChk, TorF(bShowCheckersBrw), 0)
            SetNamedColumn(Settings, cBrwShw, TorF(bShowSourcesBrw), 0)
            SetNamedColumn(Settings, cWebBackMode, WebBackMode, 0)
            SetNamedColumn(Settings, cWebBackTexture, WebBackTexture, 0)
            SetNamedColumn(Settings, cWebBackColor, WebBackColor, 0)
            SetNamedColumn(Settings, cWebMetaFontName, WebMetaFontName, 0)
            SetNamedColumn(Settings, cWebMetaFontSize, WebMetaFontSize, 0)
            SetNamedColumn(Settings, cWebMetaFontWeight, WebMetaFontWeight, 0)
            SetNamedColumn(Settings, cWebMetaFontColor, WebMetaFontColor, 0)
            SetNamedColumn(Settings, cWebFindFontName, WebFindFontName, 0)
            SetNamedColumn(Settings, cWebFindFontSize, WebFindFontSize, 0)
            SetNamedColumn(Settings, cWebFindFontWeight, WebFindFontWeight, 0)
            SetNamedColumn(Settings, cWebFindFontColor, WebFindFontColor, 0)
            SetNamedColumn(Settings, cWebHeadFontName, WebHeadFontName, 0)
            SetNamedColumn(Settings, cWebHeadFontSize, WebHeadFontSize, 0)
            SetNamedColumn(Settings, cWebHeadFontWeight, WebHeadFontWeight, 0)
            SetNamedColumn(Settings, cWebHeadFontColor, WebHeadFontColor, 0)
            SetNamedColumn(Settings, cWebCountFontName, WebCountFontName, 0)
            SetNamedColumn(Settings, cWebCountFontSize, WebCountFontSize, 0)
            SetNamedColumn(Settings, cWebCountFontWeight, WebCountFontWeight, 0)
            SetNamedColumn(Settings, cWebCountFontColor, WebCountFontColor, 0)
            SetNamedColumn(Settings, cWebViewFontName, WebViewFontName, 0)
            SetNamedColumn(Settings, cWebViewFontSize, WebViewFontSize, 0)
            SetNamedColumn(Settings, cWebViewFontWeight, WebViewFontWeight, 0)
            SetNamedColumn(Settings, cWebViewFontColor, WebViewFontColor, 0)
            SetNamedColumn(Settings, cWebOtherFontName, WebOtherFontName, 0)
            SetNamedColumn(Settings, cWebOtherFontSize, WebOtherFontSize, 0)
            SetNamedColumn(Settings, cWebOtherFontWeight, WebOtherFontWeight, 0)
            SetNamedColumn(Settings, cWebOtherFontColor, WebOtherFontColor, 0)
            SetNamedColumn(Settings, cWebPagesFontName, WebPagesFontName, 0)
            SetNamedColumn(Settings, cWebPagesFontSize, WebPagesFontSize, 0)
            SetNamedColumn(Settings, cWebPagesFontWeight, WebPagesFontWeight, 0)
            SetNamedColumn(Settings, cWebPagesFontColor, WebPagesFontColor, 0)
            SetNamedColumn(Settings, cWebTitleFontName, WebTitleFontName, 0)
            SetNamedColumn(Settings, cWebTitleFontSize, WebTitleFontSize, 0)
            SetNamedColumn(Settings, cWebTitleFontWeight, WebTitleFontWeight, 0)
            SetNamedColumn(Settings, cWebTitleFontColor, WebTitleFontColor, 0)
            SetNamedColumn(Settings, cWebDescFontName, WebDescFontName, 0)
            SetNamedColumn(Settings, cWebDescFontSize, WebDescFontSize, 0)
            SetNamedColumn(Settings, cWebDescFontWeight, WebDescFontWeight, 0)
            SetNamedColumn(Settings, cWebDescFontColor, WebDescFontColor, 0)
            SetNamedColumn(Settings, cWebLinkFontName, WebLinkFontName, 0)
            SetNamedColumn(Settings, cWebLinkFontSize, WebLinkFontSize, 0)
            SetNamedColumn(Settings, cWebLinkFontWeight, WebLinkFontWeight, 0)
            SetNamedColumn(Settings, cWebLinkFontColor, WebLinkFontColor, 0)
            SetNamedColumn(Settings, cWebTestFontName, WebTestFontName, 0)
            SetNamedColumn(Settings, cWebTestFontSize, WebTestFontSize, 0)
            SetNamedColumn(Settings, cWebTestFontWeight, WebTestFontWeight, 0)
            SetNamedColumn(Settings, cWebTestFontColor, WebTestFontColor, 0)
            SetNamedColumn(Settings, cWebTLinksFontName, WebTLinksFontName, 0)
            SetNamedColumn(Settings, cWebTLinksFontSize, WebTLinksFontSize, 0)
            SetNamedColumn(Settings, cWebTLinksFontWeight, WebTLinksFontWeight, 0)
            SetNamedColumn(Settings, cWebTLinksFontColor, WebTLinksFontColor, 0)
            SetNamedColumn(Settings, cWebSourceFontName, WebSourceFontName, 0)
            SetNamedColumn(Settings, cWebSourceFontSize, WebSourceFontSize, 0)
            SetNamedColumn(Settings, cWebSourceFontWeight, WebSourceFontWeight, 0)
            SetNamedColumn(Settings, cWebSourceFontColor, WebSourceFontColor, 0)
            SetNamedColumn(Settings, cIEPath, sExplorerPath, 0)
            SetNamedColumn(Settings, cFFPath, sFireFoxPath, 0)
            SetNamedColumn(Settings, cOpPath, sOperaPath, 0)
            SetNamedColumn(Settings, cFlPath, sFlockPath, 0)
            SetNamedColumn(Settings, cChPath, sChromePath, 0)
            SetNamedColumn(Settings, cUsPath, sUserBrowser, 0)
            SetNamedColumn(Settings, cUsParm, sUserBrowserArgs, 0)
            SetNamedColumn(Settings, cUsName, sUserBrowserName, 0)
            SetNamedColumn(Settings, cBrwPause, CStr(BrowserLaunchDelay), 0)
            SetNamedColumn(Settings, cWebPause, CStr(WebLaunchDelay), 0)
            SetNamedColumn(Settings, cBrwMax, CStr(BrowserLimit), 0)
            SetNamedColumn(Settings, cBrwBusy, CStr(BusyLimit), 0)
            SetNamedColumn(Settings, cBrwTime, CStr(TimeOutLimit), 0)

            'save options that do not appear on options form
            SetNamedColumn(Settings, cCatList, Mung(AccessList), 0)
            SetNamedColumn(Settings, cCatPwd, Mung(AccessPwd), 0)

            'save custom paste values
            SavePasteValues(UserPrefs)

            'save file in app directory
            UserPrefs.WriteXml(sAppPath & "UserPref.XML")
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

End Module
