' Loads categories, providers and provider groups from XML files in the application folder into
' global collections, fills several form lists with categories, writes the user's provider groups
' back to XML and registers the site checkers shown in the options form. Provider groups are
' stored as two tables: a ProviderGroups table and a GroupProviders table whose ORow column holds
' the row index of the owning group. Saving writes each group's child rows right after the group,
' and loading walks both tables with one shared cursor, so child rows must stay grouped and
' ordered by ORow. Each routine catches its own exceptions and passes them to LogError, so a
' failure part-way leaves a collection partly filled rather than stopping the caller. The string
' constants give the literal key and column names, with cName being the column read for every
' category, provider and group name below.
Partial Friend Module Data

#Region "Data Cache"

    ''' <summary>
    ''' Each constant's value is the exact key text it stands for; changing the value, not just the
    ''' constant's name, changes the key text wherever that constant is used.
    ''' </summary>
    Private Const UserOptions As String = "Options"
    Private Const PasteValues As String = "PVals"
    Private Const cLimitP As String = "LimitP"
    Private Const cLimitT As String = "LimitT"
    Private Const cBaseURL As String = "BaseURL"
    Private Const cChkFavs As String = "ChkFavs"
    Private Const cFstEx As String = "FstEx"
    Private Const cCacheLim As String = "CacheLim"
    Private Const cMyZip As String = "MyZip"
    Private Const cSources As String = "Sources"
    Private Const cPreTest As String = "ChkURLs"
    Private Const cTester As String = "Checker"
    Private Const cFTextLim As String = "FTextLim"

    Private Const cGroupHeadFont As String = "GroupHeadFont"
    Private Const cGroupTreeFont As String = "GroupTreeFont"
    Private Const cSearchLabelFont As String = "SearchLabelFont"
    Private Const cSearchCboFont As String = "SearchCboFont"

    Private Const cGroupHeadFore As String = "GroupHeadFore"
    Private Const cGroupHeadBack As String = "GroupHeadBack"
    Private Const cGroupTreeFore As String = "GroupTreeFore"
    Private Const cGroupTreeBack As String = "GroupTreeBack"
    Private Const cSearchLabel As String = "SearchLabel"
    Private Const cSearchPanel As String = "SearchPanel"
    Private Const cSearchCboFore As String = "SearchCboFore"
    Private Const cSearchCboBack As String = "SearchCboBack"

    Private Const cColorName As String = "ColorName"
    Private Const cColorValue As String = "ColorValue"

    Private Const cTitleFont As String = "TitleFont"
    Private Const cDescFont As String = "DescFont"
    Private Const cURLFont As String = "URLFont"
    Private Const cSourceFont As String = "SourceFont"
    Private Const cTitleColor As String = "TitleColor"
    Private Const cDescColor As String = "DescColor"
    Private Const cURLColor As String = "URLColor"
    Private Const cSourceColor As String = "SourceColor"
    Private Const cBackgroundColor As String = "BackgroundColor"

    Private Const cWebBackMode As String = "WebBackMode"
    Private Const cWebBackTexture As String = "WebBackTexture"
    Private Const cWebBackColor As String = "WebBackColor"

    Private Const cWebMetaFontName As String = "WebMetaFontName"
    Private Const cWebMetaFontSize As String = "WebMetaFontSize"
    Private Const cWebMetaFontWeight As String = "WebMetaFontWeight"
    Private Const cWebMetaFontColor As String = "WebMetaFontColor"

    Private Const cWebFindFontName As String = "WebFindFontName"
    Private Const cWebFindFontSize As String = "WebFindFontSize"
    Private Const cWebFindFontWeight As String = "WebFindFontWeight"
    Private Const cWebFindFontColor As String = "WebFindFontColor"

    Private Const cWebHeadFontName As String = "WebHeadFontName"
    Private Const cWebHeadFontSize As String = "WebHeadFontSize"
    Private Const cWebHeadFontWeight As String = "WebHeadFontWeight"
    Private Const cWebHeadFontColor As String = "WebHeadFontColor"

    Private Const cWebCountFontName As String = "WebCountFontName"
    Private Const cWebCountFontSize As String = "WebCountFontSize"
    Private Const cWebCountFontWeight As String = "WebCountFontWeight"
    Private Const cWebCountFontColor As String = "WebCountFontColor"

    Private Const cWebViewFontName As String = "WebViewFontName"
    Private Const cWebViewFontSize As String = "WebViewFontSize"
    Private Const cWebViewFontWeight As String = "WebViewFontWeight"
    Private Const cWebViewFontColor As String = "WebViewFontColor"

    Private Const cWebOtherFontName As String = "WebOtherFontName"
    Private Const cWebOtherFontSize As String = "WebOtherFontSize"
    Private Const cWebOtherFontWeight As String = "WebOtherFontWeight"
    Private Const cWebOtherFontColor As String = "WebOtherFontColor"

    Private Const cWebPagesFontName As String = "WebPagesFontName"
    Private Const cWebPagesFontSize As String = "WebPagesFontSize"
    Private Const cWebPagesFontWeight As String = "WebPagesFontWeight"
    Private Const cWebPagesFontColor As String = "WebPagesFontColor"

    Private Const cWebTitleFontName As String = "WebTitleFontName"
    Private Const cWebTitleFontSize As String = "WebTitleFontSize"
    Private Const cWebTitleFontWeight As String = "WebTitleFontWeight"
    Private Const cWebTitleFontColor As String = "WebTitleFontColor"

    Private Const cWebDescFontName As String = "WebDescFontName"
    Private Const cWebDescFontSize As String = "WebDescFontSize"
    Private Const cWebDescFontWeight As String = "WebDescFontWeight"
    Private Const cWebDescFontColor As String = "WebDescFontColor"

    Private Const cWebLinkFontName As String = "WebLinkFontName"
    Private Const cWebLinkFontSize As String = "WebLinkFontSize"
    Private Const cWebLinkFontWeight As String = "WebLinkFontWeight"
    Private Const cWebLinkFontColor As String = "WebLinkFontColor"

    Private Const cWebTestFontName As String = "WebTestFontName"
    Private Const cWebTestFontSize As String = "WebTestFontSize"
    Private Const cWebTestFontWeight As String = "WebTestFontWeight"
    Private Const cWebTestFontColor As String = "WebTestFontColor"

    Private Const cWebTLinksFontName As String = "WebTLinksFontName"
    Private Const cWebTLinksFontSize As String = "WebTLinksFontSize"
    Private Const cWebTLinksFontWeight As String = "WebTLinksFontWeight"
    Private Const cWebTLinksFontColor As String = "WebTLinksFontColor"

    Private Const cWebSourceFontName As String = "WebSourceFontName"
    Private Const cWebSourceFontSize As String = "WebSourceFontSize"
    Private Const cWebSourceFontWeight As String = "WebSourceFontWeight"
    Private Const cWebSourceFontColor As String = "WebSourceFontColor"

    Private Const cTopMost As String = "TopMost"
    Private Const cBrwChk As String = "BrwChk"
    Private Const cBrwShw As String = "BrwShw"
    Private Const cIEPath As String = "IEPath"
    Private Const cFFPath As String = "FFPath"
    Private Const cOpPath As String = "OpPath"
    Private Const cFlPath As String = "FlPath"
    Private Const cChPath As String = "ChPath"
    Private Const cUsPath As String = "UsPath"
    Private Const cUsParm As String = "UsParm"
    Private Const cUsName As String = "UsName"
    Private Const cBrwPause As String = "BrwPause"
    Private Const cWebPause As String = "WebPause"
    Private Const cBrwMax As String = "BrwMax"
    Private Const cBrwBusy As String = "BrwBusy"
    Private Const cBrwTime As String = "BrwTime"

    Private Const cCatList As String = "Checksum1"
    Private Const cCatPwd As String = "Checksum2"
    ''' <summary>
    ''' cName is the column read by ColValue for the name of every category, provider and group row
    ''' in this module, and that name is also the collection key each item is added under.
    ''' </summary>
    Private Const cName As String = "Name"
    Private Const cValue As String = "Value"

    Private Const UserTheme As String = "Theme"
    Private Const UserWebTheme As String = "WebTheme"
    Private Const UserColors As String = "Colors"
    Private Const cUserData As String = "UserData"
    Private Const cFormMode As String = "FormMode"

    Private Const cSearchModeMain As String = "SearchModeMain"
    Private Const cSearchModeMini As String = "SearchModeMini"
    Private Const cDefaultBrowser As String = "DefaultBrowser"
    Private Const cResultsDest As String = "ResultsDest"

    Private Const cQuickListIdxS As String = "QuickListIdxS"
    Private Const cSidelistIdx As String = "SidelistIdx"
    Private Const cSearchForIdxS As String = "SearchForIdxS"
    Private Const cSearchMaticIdx As String = "SearchMaticIdx"
    Private Const cProvidersVal As String = "ProvidersVal"
    Private Const cSearchesIdx As String = "SearchesIdx"
    Private Const cTopLine As String = "TopLine"
    Private Const cSelStart As String = "SelStart"
    Private Const cResultView As String = "ResultView"
    Private Const cZoomFactor As String = "ZoomFactor"
    Private Const cSideListVis As String = "SideListVis"
    Private Const cSideListWidth As String = "SideListWidth"

    Private Const cSearchHybridIdx As String = "SearchHybridIdx"
    Private Const cHybridMetaIdx As String = "HybridMetaIdx"
    Private Const cHybridCatIdx As String = "HybridCatIdx"
    Private Const cHybridLimitVal As String = "HybridLimitVal"
    Private Const cHybridWebIdx As String = "HybridWebIdx"

    Private Const cAgeIdxS As String = "AgeIdxS"
    Private Const cAllWordsIdxS As String = "AllWordsIdxS"
    Private Const cAnyWordsIdxS As String = "AnyWordsIdxS"
    Private Const cContentIdxS As String = "ContentIdxS"
    Private Const cDomainIdxS As String = "DomainIdxS"
    Private Const cExactPhraseIdxS As String = "ExactPhraseIdxS"
    Private Const cFormatIdxS As String = "FormatIdxS"
    Private Const cLanguageIdxS As String = "LanguageIdxS"
    Private Const cLinksToIdxS As String = "LinksToIdxS"
    Private Const cLocationIdxS As String = "LocationIdxS"
    Private Const cNotWordsIdxS As String = "NotWordsIdxS"
    Private Const cRegionIdxS As String = "RegionIdxS"

    Private Const cQuickListIdxT As String = "QuickListIdxT"
    Private Const cSearchForIdxT As String = "SearchForIdxT"
    Private Const cProvidersCoverVis As String = "ProvidersCoverVis"
    Private Const cCategoriesIdx As String = "CategoriesIdx"
    Private Const cGroupsIdx As String = "GroupsIdx"

    Private Const cAgeIdxT As String = "AgeIdxT"
    Private Const cAllWordsIdxT As String = "AllWordsIdxT"
    Private Const cAnyWordsIdxT As String = "AnyWordsIdxT"
    Private Const cContentIdxT As String = "ContentIdxT"
    Private Const cDomainIdxT As String = "DomainIdxT"
    Private Const cExactPhraseIdxT As String = "ExactPhraseIdxT"
    Private Const cFormatIdxT As String = "FormatIdxT"
    Private Const cLanguageIdxT As String = "LanguageIdxT"
    Private Const cLinksToIdxT As String = "LinksToIdxT"
    Private Const cLocationIdxT As String = "LocationIdxT"
    Private Const cNotWordsIdxT As String = "NotWordsIdxT"
    Private Const cRegionIdxT As String = "RegionIdxT"

    Private Const cFindTargetIdx As String = "FindTargetIdx"
    Private Const cResFindLoc As String = "ResFindLoc"
    Private Const cScrapZoom As String = "ScrapZoom"
    Private Const cScrapFindLoc As String = "ScrapFindLoc"
    Private Const cCurBook As String = "CurBook"
    Private Const cCurPage As String = "CurPage"
    Private Const cQLMgrCatIdx As String = "QLMgrCatIdx"

    Private Const cOwnerIdxGE As String = "OwnerIdxGE"
    Private Const cCategoriesIdxGE As String = "CategoriesIdxGE"
    Private Const cGroupsIdxGE As String = "GroupsIdxGE"
    Private Const cTargetIdxGE As String = "TargetIdxGE"

    Private Const cSearchForm As String = "SearchForm"

    ''' <summary>
    ''' These indexes start at -1, a value below any 0-based list position.
    ''' </summary>
    Private CacheTargetIndex As Short = CShort(-1)
    Private CacheFindIndex As Short = CShort(-1)

    Private RankURLIndex As Short = CShort(-1)
    Private QuickListMainIndex As Short = CShort(-1)
    Private QuickListMiniIndex As Short = CShort(-1)
    Private bSideListShow As Boolean = False
    Public bRestoringCache As Boolean = False

    Public SideListGroup As String
    Public ResultsTop As Long = 0
    Public ResultsCaret As Long = 0
    ''' <summary>
    ''' Created once when the module is first used, so entries added to it persist for the life of
    ''' the program unless removed.
    ''' </summary>
    Public ExpandedNodes As Collection = New Collection

#End Region

#Region "Global Collection Data - Category & SiteChecker"

#End Region

#Region "Global Collection Data - Provider & ProviderGroup"

    Public FullListIndex As Short = CShort(0)

    ''' <summary>
    ''' Adds three SiteChecker entries, each keyed by its display name, then copies the whole
    ''' collection into the options combo box in insertion order. Because Collection.Add raises on a
    ''' duplicate key, a second call fails at the first Add, is logged, and leaves the combo box as
    ''' it was.
    ''' </summary>
    Public Sub MakeSiteCheckers()
        Try
            ' Format is "URL = {item Name}|{URL Prefix}|{Unique Item}|{URL Postfix}|{Marker}|{Pre-Test}|{Not-OK Result}|{Srce URL}|{FrContent)|{Max Age}"
            Globals.SiteCheckers.Add(New SiteChecker("McAfee SiteAdvisor", "http://www.siteadvisor.com/sites/", "McAfee SiteAdvisor", "SiteAdvisor", _
                                                     "", "", "didn't find any significant problems", "", False, 860), "McAfee SiteAdvisor")
            Globals.SiteCheckers.Add(New SiteChecker("Norton Safe Web", _
                                                     "http://safeweb.norton.com/report/show?url=", "Norton Safe Web", "Norton Safe Web", _
                                                     "", "", "didn't find any significant problems", "", True, 980), "Norton Safe Web")
            Globals.SiteCheckers.Add(New SiteChecker("Web Of Trust", "http://www.mywot.com/en/scorecard/", "Web Of Trust", "Web Of Trust", _
                                                     "", "", "didn't find any significant problems", "", True, 980), "Web Of Trust")
            ' The combo box receives the SiteChecker objects themselves, so a selected item can be
            ' cast straight back to SiteChecker.
            For Each Tester As SiteChecker In Globals.SiteCheckers
                frmOptions.cboSiteTester.Items.Add(Tester)
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#Region "Category Database Operations"

    ''' <summary>
    ''' Clears the global Categories collection first, so a missing Categories.XML leaves it empty.
    ''' Dir returns an empty string when the file is absent. Each row is keyed by its name; a
    ''' repeated name makes Add raise, which stops the loop and also skips all the ShowCategories
    ''' calls that follow.
    ''' </summary>
    Public Sub LoadCategories()

        '  Description: LoadCategories opens the XML Data file and loads the Category array.

        Dim Categories As DataSet = New DataSet
        Try
            Globals.Categories.Clear()
            If Dir(Globals.sAppPath & "Categories.XML") <> "" Then
                Categories.ReadXml(Globals.sAppPath & "Categories.XML")
                Dim dtCategories As DataTable = Categories.Tables("Categories")
                If Not dtCategories Is Nothing Then
                    For Each drCategory As DataRow In dtCategories.Rows
                        Globals.Categories.Add(New SelvaDor.Category(ColValue(drCategory, cName), _
                                         ColValue(drCategory, "ID")), ColValue(drCategory, cName))
                    Next
                    ' Each target gets its own flags: the options list and the new-item combo get
                    ' no "All" entry, the options list skips the access filter, and the two hybrid
                    ' combos hide categories whose names start with "Meta".
                    ShowCategories(frmMiniFind.tscCategories)
                    ShowCategories(frmQuickList.tscCategories)
                    ShowCategories(frmSearchGroup.tscCategories)
                    ShowCategories(frmOptions.chlCategories, False, True, False)
                    ShowCategories(frmNew.cboCategories, False)
                    ShowCategories(frmSelvaDor.cboHybridCategories, True, False)
                    ShowCategories(frmSearchHybrid.cboHybridCategories, True, False)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The target is late-bound Object, so any control exposing Items and SelectedIndex works. A
    ''' category is shown only if it passes both tests: Meta is True or its name does not start with
    ''' "Meta", and Filter is False or its name appears in Globals.AccessList.
    ''' </summary>
    Public Sub ShowCategories(tscCategories As Object _
                    , Optional AddAll As Boolean = True, Optional Meta As Boolean = True, Optional Filter As Boolean = True)

        '  Description: Show the Categories in the specified ToolStripComboBox (tsc...)

        Try
            With tscCategories
                .Items.Clear()
                ' The "All" entry carries ID "0" and a leading space in its name.
                If AddAll Then .Items.Add(New Category(" -- All --", "0"))
                For Each CurCategory As Category In Globals.Categories
                    If Meta Or (Left(CurCategory.Name, 4) <> "Meta") Then
                        If Not Filter Or _
                         (InStr("." & Globals.AccessList & ".", "." & CurCategory.Name & ".", CompareMethod.Text) <> 0) Then
                            .Items.Add(CurCategory)
                        End If
                    End If
                Next
                ' If nothing was added (AddAll False and every category filtered out), selecting
                ' index 0 raises an out-of-range error, which is caught and logged.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "Provider Database Operations"

    ''' <summary>
    ''' MetaProviders.XML is loaded first and clears the collection; BaseProviders.XML is then
    ''' appended without clearing. Since LoadProviders rejects names already present, a meta
    ''' provider wins over a base provider with the same name. Only the second file records a data
    ''' version, under the key "MetaProvider".
    ''' </summary>
    Public Sub LoadBaseProviders()

        '  Description: LoadProviders opens the Providers XML Data file and Providers into the Providers collection.

        Try
            LoadProviders(Globals.BaseProviders, "MetaProviders.XML", True)
            LoadProviders(Globals.BaseProviders, "BaseProviders.XML", False, "MetaProvider")
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the contents of MyProviders with the file's rows, but only when the file exists;
    ''' otherwise the collection is kept as it was.
    ''' </summary>
    Public Sub LoadMyProviders()

        '  Description: LoadProviders opens the MyProviders XML Data file and adds Providers to the collection.

        Try
            LoadProviders(Globals.MyProviders, "MyProviders.XML", True)
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns before clearing when the file is missing, so ClearFirst only empties the collection
    ''' if there is data to replace it. Rows whose name is already a key in Providers are skipped
    ''' and only written to debug output, so the first occurrence wins.
    ''' </summary>
    Private Sub LoadProviders(ByRef Providers As Collection _
                    , FileName As String, ClearFirst As Boolean, Optional VersionKey As String = Nothing)

        '  Description: LoadProviders opens one of the Providers XML Data file and loads rows into the Provider collection.

        Dim dsProviders As DataSet = New DataSet
        Try
            If Dir(Globals.sAppPath & FileName) = "" Then Exit Sub
            If ClearFirst Then Providers.Clear()
            dsProviders.ReadXml(Globals.sAppPath & FileName)
            ' DataVersions.Add raises if VersionKey is already present, for example on a second
            ' LoadBaseProviders call; that aborts the load before any provider row is read.
            If VersionKey <> "" Then Globals.DataVersions.Add(GetDataVersion(dsProviders), VersionKey)
            Dim dtProviders As DataTable = dsProviders.Tables("Providers")
            If Not dtProviders Is Nothing Then
                Dim NewProvider As SelvaDor.Provider
                For Each drProvider As DataRow In dtProviders.Rows
                    Dim ProviderName As String = ColValue(drProvider, cName)
                    If Providers.Contains(ProviderName) Then
                        Debug.WriteLine("Rejected Dup: " & ProviderName)
                    Else
                        ' A row with no Parser value gets the short constructor with only name,
                        ' category, two flags and start URL; a row with a Parser gets the full
                        ' paging fields. A failed numeric conversion raises and ends the whole
                        ' loop, keeping only the rows added before it.
                        If ColValue(drProvider, "Parser") Is Nothing Then
                            Providers.Add(New SelvaDor.Provider(ProviderName _
                            , ColValue(drProvider, "Category") _
                            , BoolVal(ColValue(drProvider, "Meta")) _
                            , BoolVal(ColValue(drProvider, "UseWebClient")) _
                            , ColValue(drProvider, "StartURL")), ProviderName)
                        Else
                            NewProvider = New Provider(ProviderName _
                                        , ColValue(drProvider, "Category") _
                                        , BoolVal(ColValue(drProvider, "Meta")) _
                                        , BoolVal(ColValue(drProvider, "UseWebClient")) _
                                        , ColValue(drProvider, "Parser") _
                                        , ColValue(drProvider, "StartURL") _
                                        , ColValue(drProvider, "NextURL") _
                                        , CType(ColValue(drProvider, "PageBase"), Short) _
                                        , CType(ColValue(drProvider, "PageSize"), Short) _
                                        , CType(ColValue(drProvider, "PageInc"), Short) _
                                        , CInt(ColValue(drProvider, "MaxCount")) _
                                        , ColValue(drProvider, "SpaceMask") _
                                        , ColValue(drProvider, "Sizing") _
                                        , ColValue(drProvider, "CountPrefix"))
                            ' The Providers column packs engine names separated by semicolons;
                            ' they become the Engines list of this provider before it is added.
                            UnpackEngines(ColValue(drProvider, "Providers"), NewProvider.Engines)
                            Providers.Add(NewProvider, ProviderName)
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' An empty or Nothing string adds nothing, since Len returns 0 for both. Split keeps empty
    ''' pieces, so "A;B;" adds "A", "B" and an empty string. Entries are added without keys, so
    ''' repeats are kept.
    ''' </summary>
    Private Sub UnpackEngines(PackedEngines As String, ByRef Engines As Collection)

        Try
            If Len(PackedEngines) > 0 Then
                Dim EngineStrings As String() = PackedEngines.Split(";"c)
                For Each Engine As String In EngineStrings
                    Engines.Add(Engine)
                Next
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "ProviderGroup Database Operations"

    ''' <summary>
    ''' Builds a fresh two-table DataSet and overwrites MyProviderGroups.XML with every group in
    ''' Globals.MyProviderGroups. Each group row is added before its children so that Rows.Count - 1
    ''' is that group's index: for the second group the count is 2, giving ORow 1, which is the link
    ''' LoadGroupProviders follows on reload.
    ''' </summary>
    Public Sub SaveMyProviderGroups()

        '  Description: SaveMyProviderGroups creates the MyProviderGroups XML Data file if necessary.

        Dim dsProviderGroups As DataSet = MakeProviderGroupsDataSet()
        Dim dtProviderGroups As DataTable = dsProviderGroups.Tables("ProviderGroups")
        Dim dtGroupProviders As DataTable = dsProviderGroups.Tables("GroupProviders")
        Try
            For Each ProviderGroup As ProviderGroup In Globals.MyProviderGroups
                With ProviderGroup
                    ' Values are placed by position, so their order must match the columns made in
                    ' MakeProviderGroupsDataSet: Name, Category, Desc.
                    dtProviderGroups.Rows.Add(.Name, .Category, .Desc)
                    SaveGroupProviders(.Providers, CShort(dtProviderGroups.Rows.Count - 1), dtGroupProviders)
                End With
            Next ProviderGroup
            dsProviderGroups.WriteXml(Globals.sAppPath & "MyProviderGroups.XML")
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Writes one child row per entry, tagged with the owner's row index. Every item in Providers
    ''' must be a ProviderGroupEntry, since the loop casts each one.
    ''' </summary>
    Private Sub SaveGroupProviders(Providers As Collection, OwnerRow As Short, ByRef dtGroupProviders As DataTable)

        Try
            For Each ProviderEntry As ProviderGroupEntry In Providers
                With ProviderEntry
                    dtGroupProviders.Rows.Add(OwnerRow, .ProviderName)
                End With
            Next ProviderEntry
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' BaseProviderGroups.XML is loaded with Preserve False, clearing the collection;
    ''' MetaProviderGroups.XML is then appended. A group name already present makes Add raise, which
    ''' ends the rest of that file's load.
    ''' </summary>
    Public Sub LoadBaseProviderGroups()

        Try
            LoadProviderGroups(Globals.BaseProviderGroups, "BaseProviderGroups.XML", False)
            LoadProviderGroups(Globals.BaseProviderGroups, "MetaProviderGroups.XML", True)
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Preserve defaults to False, so the collection is cleared even when MyProviderGroups.XML is
    ''' missing.
    ''' </summary>
    Public Sub LoadMyProviderGroups()

        Try
            LoadProviderGroups(Globals.MyProviderGroups, "MyProviderGroups.XML")
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Walks the group rows in order and, for each one, lets LoadGroupProviders consume consecutive
    ''' child rows through the shared GroupProviderRow cursor. With child ORow values 0, 0, 1, 2,
    ''' group 0 takes child rows 0 and 1, group 1 takes row 2 and group 2 takes row 3. If children
    ''' are out of order, for example ORow 1 before 0, group 0 gets none and the cursor stalls
    ''' there.
    ''' </summary>
    Public Sub LoadProviderGroups(ByRef ProviderGroups As Collection, FileName As String, Optional Preserve As Boolean = False)

        '  Description: LoadProviderGroups opens one of the ProviderGroups XML Data file and loads Groups into the collection.

        Dim dsProviderGroups As DataSet = New DataSet
        Dim GroupProviderRow As Short = CShort(0)
        Dim ProviderGroupRow As Short = CShort(0)
        Try
            ' Unlike LoadProviders, clearing happens before the file check, so a missing file
            ' leaves an empty collection.
            If Not Preserve Then ProviderGroups.Clear()
            If Dir(Globals.sAppPath & FileName) = "" Then Exit Sub
            dsProviderGroups.ReadXml(Globals.sAppPath & FileName)
            Dim dtProviderGroups As DataTable = dsProviderGroups.Tables("ProviderGroups")
            If Not dtProviderGroups Is Nothing Then
                ' When the file holds no GroupProviders table this is Nothing; the call below then
                ' raises inside LoadGroupProviders, which logs it, and the group is still added
                ' with no providers.
                Dim dtGroupProviders As DataTable = dsProviderGroups.Tables("GroupProviders")
                ' Row counts are held as Short, so the loop covers at most 32767 group rows; a
                ' larger table makes CShort raise before any group is read.
                Dim ProviderGroupRows As Short = CShort(dtProviderGroups.Rows.Count - 1)
                For ProviderGroupRow = 0 To ProviderGroupRows
                    Dim drProviderGroup As DataRow = dtProviderGroups.Rows(ProviderGroupRow)
                    Dim NewProviderGroup As ProviderGroup = _
                        New SelvaDor.ProviderGroup(ColValue(drProviderGroup, cName) _
                                                   , ColValue(drProviderGroup, "Category") _
                                                   , ColValue(drProviderGroup, "Desc"))
                    LoadGroupProviders(NewProviderGroup.Providers, ProviderGroupRow, GroupProviderRow, dtGroupProviders)
                    ProviderGroups.Add(NewProviderGroup, NewProviderGroup.Name)
                Next ProviderGroupRow
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Adds child rows starting at the cursor until it meets one whose ORow differs from OwnerRow,
    ''' leaving the cursor on that row for the next group. A repeated provider name within one group
    ''' makes Add raise before the cursor moves, so the rest of that group and every later group
    ''' receive no providers.
    ''' </summary>
    Private Sub LoadGroupProviders(Providers As Collection, OwnerRow As Short, ByRef GroupProviderRow As Short, ByRef dtGroupProviders As DataTable)

        Dim drGroupProvider As DataRow
        Try
            Do Until GroupProviderRow >= dtGroupProviders.Rows.Count
                drGroupProvider = dtGroupProviders.Rows(GroupProviderRow)
                If drGroupProvider.Item("ORow") <> OwnerRow Then Exit Sub
                Dim NewProviderList As New ProviderGroupEntry(CStr(drGroupProvider.Item("ProviderName")))
                Providers.Add(NewProviderList, NewProviderList.ProviderName)
                GroupProviderRow += CShort(1)
            Loop
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Builds an empty DataSet named "ProviderGroups", which becomes the XML root element when
    ''' written, holding the group table and the child table linked by ORow. Returns Nothing if
    ''' construction fails.
    ''' </summary>
    Private Function MakeProviderGroupsDataSet() As DataSet

        '  Description: MakeProviderGroupsDataSet makes a new dataset with two empty data tables.

        Dim dsProviderGroups As DataSet = New DataSet("ProviderGroups")
        Try
            dsProviderGroups.Tables.Add(MakeDataTable("ProviderGroups", cName, "Category", "Desc"))
            ' ORow holds the index of the owning row in ProviderGroups; SaveGroupProviders fills
            ' it and LoadGroupProviders compares against it.
            dsProviderGroups.Tables.Add(MakeDataTable("GroupProviders", "ORow", "ProviderName"))
            Return dsProviderGroups
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try

    End Function

#End Region

#End Region

End Module
