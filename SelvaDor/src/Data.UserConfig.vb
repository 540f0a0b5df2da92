' Saves and restores the user's settings as XML files under sAppPath: the window layout, the
' entries of the search combo boxes, the quick list, the expanded side-list nodes, assorted modes
' and selected indexes, and the custom colors; it also builds the data set for a web theme. Saving
' goes through SaveUserConfig, which first copies each form's bounds into the shared WindowInfo
' list with StoreWindows, then lets each Save routine fill one table of a set from MakeUserDataSet
' before writing UserData.XML. Loading runs the other way: LoadUserConfig rebuilds the WindowInfo
' list, reads the file and hands each table to a Load routine, and RestoreAllWindows moves the
' forms to the loaded bounds. The load order matters, since LoadUserMiscValues selects indexes in
' combos that earlier routines fill and stores other indexes that later routines apply. Each
' routine logs its own errors with LogError and carries on, so one bad table does not stop the
' rest.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Windows.Forms


Partial Module Data

    ''' <summary>
    ''' Builds the empty set for a web theme: one table, named UserWebTheme like the set, with three
    ''' background columns and then a font name, size, weight and color column for each of thirteen
    ''' kinds of page text, 55 columns in all. On failure the error is logged and Nothing is
    ''' returned, so a caller must check the result before using it.
    ''' </summary>
    Private Function MakeWebThemeDataSet() As DataSet
        Dim WebThemeSet As DataSet
        Dim WebThemeTable As DataTable
        WebThemeSet = New DataSet(UserWebTheme)

        Try
            WebThemeTable = MakeDataTable(UserWebTheme,
                            New String() {
                             cWebBackMode,
                            cWebBackTexture,
                            cWebBackColor,
                             cWebMetaFontName,
                             cWebMetaFontSize,
                             cWebMetaFontWeight,
                             cWebMetaFontColor,
                             cWebFindFontName,
                             cWebFindFontSize,
                             cWebFindFontWeight,
                             cWebFindFontColor,
                             cWebHeadFontName,
                             cWebHeadFontSize,
                             cWebHeadFontWeight,
                             cWebHeadFontColor,
                             cWebCountFontName,
                             cWebCountFontSize,
                             cWebCountFontWeight,
                             cWebCountFontColor,
                             cWebViewFontName,
                             cWebViewFontSize,
                             cWebViewFontWeight,
                             cWebViewFontColor,
                             cWebOtherFontName,
                             cWebOtherFontSize,
                             cWebOtherFontWeight,
                             cWebOtherFontColor,
                             cWebPagesFontName,
                             cWebPagesFontSize,
                             cWebPagesFontWeight,
                             cWebPagesFontColor,
                             cWebTitleFontName,
                             cWebTitleFontSize,
                             cWebTitleFontWeight,
                             cWebTitleFontColor,
                             cWebDescFontName,
                             cWebDescFontSize,
                             cWebDescFontWeight,
                             cWebDescFontColor,
                             cWebLinkFontName,
                             cWebLinkFontSize,
                             cWebLinkFontWeight,
                             cWebLinkFontColor,
                             cWebTestFontName,
                             cWebTestFontSize,
                             cWebTestFontWeight,
                             cWebTestFontColor,
                             cWebTLinksFontName,
                             cWebTLinksFontSize,
                             cWebTLinksFontWeight,
                             cWebTLinksFontColor,
                             cWebSourceFontName,
                             cWebSourceFontSize,
                             cWebSourceFontWeight,
                             cWebSourceFontColor
        })
            WebThemeSet.Tables.Add(WebThemeTable)
            MakeWebThemeDataSet = WebThemeSet
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            MakeWebThemeDataSet = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Fills Colors from the XML file FileName under sAppPath. Colors is cleared only once the file
    ''' has been read and its table holds at least one row, so a missing file or an empty table
    ''' leaves the current contents untouched. Each item is keyed by its color name, and Custom is
    ''' stored on every item loaded in this call.
    ''' </summary>
    Public Sub LoadColors(ByRef Colors As Collection,
                           ByVal FileName As String,
                           ByVal Custom As Boolean)

        Dim ColorsSet As DataSet = MakeColorsDataSet()
        Dim ColorsTable As DataTable
        Dim ColorRow As DataRow

        Try
            ' Dir returns an empty string when the file does not exist, which compares equal to
            ' Nothing, so the read is skipped.
            If Dir(sAppPath & FileName) <> Nothing Then
                ' The set already carries the colors schema from MakeColorsDataSet, so the file's
                ' rows land in the UserColors table; if MakeColorsDataSet returned Nothing, this
                ' call throws and the error is logged.
                ColorsSet.ReadXml(sAppPath & FileName)
                    ColorsTable = ColorsSet.Tables(UserColors)
                    If Not (ColorsTable Is Nothing OrElse ColorsTable.Rows.Count <= 0) Then
                        Colors.Clear()
                        For Each ColorRow In ColorsTable.Rows
                            ' A name already in the collection keeps its first entry and later
                            ' rows with that name are skipped, since Collection.Add would throw on
                            ' a duplicate key.
                            If Not Colors.Contains(ColorRow(cColorName)) Then
                                ' The value column holds the signed integer ToArgb produced in
                                ' SaveColors; Val parses it back and FromArgb rebuilds the color,
                                ' so opaque red, saved as -65536, comes back as opaque red.
                                Colors.Add(New ColorItem(ColorRow(cColorName), Color.FromArgb(Val(ColorRow(cColorValue))),
                                                           Custom), ColorRow(cColorName))
                            End If
                        Next
                    End If
                    ColorsSet.Dispose()
                    ColorsSet = Nothing
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' Writes only the colors in CustomColors, one row of name and ARGB integer each, to
    ''' UserColors.xml under sAppPath, replacing any earlier file. With no custom colors the table
    ''' is empty, so LoadColors reading that file keeps whatever its collection already held.
    ''' </summary>
    Public Sub SaveColors()
        Dim ColorsSet As DataSet = MakeColorsDataSet()
        Dim ColorsTable As DataTable
        Dim colorItem As ColorItem

        Try
            ColorsTable = ColorsSet.Tables(UserColors)
            For Each colorItem In CustomColors
                ColorsTable.Rows.Add(New Object() _
                {colorItem.Name,
                 colorItem.Value.ToArgb})
            Next
            ColorsSet.WriteXml(sAppPath & "UserColors.xml")
            ColorsSet.Dispose()
            ColorsSet = Nothing

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the empty set used both for reading and for writing colors: one table named
    ''' UserColors with a name and a value column. Returns Nothing, after logging, if the table
    ''' cannot be made.
    ''' </summary>
    Private Function MakeColorsDataSet() As DataSet
        Dim ColorsSet As DataSet
        Dim ColorsTable As DataTable

        ColorsSet = New DataSet(UserColors)
        Try
            ColorsTable = MakeDataTable(UserColors,
                                          New String() {
                                          cColorName,
                                          cColorValue
        })

            ColorsSet.Tables.Add(ColorsTable)
            MakeColorsDataSet = ColorsSet
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            MakeColorsDataSet = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Gathers every saved setting into one set and writes it to UserData.XML under sAppPath, the
    ''' file LoadUserConfig reads. StoreWindows must run first, because SaveWindows writes the
    ''' WindowInfo values it has just copied from the forms. If MakeUserDataSet returned Nothing,
    ''' the first Save routine throws when it looks up its table outside its own Try, the error is
    ''' logged here and no file is written.
    ''' </summary>
    Public Sub SaveUserConfig()
        Dim dsConfig As DataSet = MakeUserDataSet()

        Try
            StoreWindows()
            SaveWindows(dsConfig)
            SaveTargets(dsConfig)
            SaveGETargets(dsConfig)
            SaveSMTargets(dsConfig)
            SaveAdvanced(dsConfig)
            SaveQuickList(dsConfig)
            SaveRankURLs(dsConfig)
            SaveFinds(dsConfig)
            SaveNodes(dsConfig)
            SaveUserMiscValues(dsConfig)
            ' Each Save routine logs its own failures inside its Try, so the file is still written
            ' with whatever tables were filled.
            dsConfig.WriteXml(sAppPath & "UserData.XML")

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' One table for each Save routine of SaveUserConfig. A Windows row holds the window ID, then X,
    ''' Y, W, H and V as LoadWindow reads them. Returns Nothing if the tables cannot be built.
    ''' </summary>
    Private Function MakeUserDataSet() As DataSet
        ' The set's name becomes the root element of the written XML.
        Dim dsConfig As DataSet = New DataSet("UserConfig")

        Try
            dsConfig.Tables.Add(MakeDataTable("Windows", New String() {"ID", "X", "Y", "W", "H", "V"}))
            ' Words tables are read back through their "W" column and value tables through their
            ' "V" column.
            dsConfig.Tables.Add(MakeWordsTable("Targets"))
            dsConfig.Tables.Add(MakeWordsTable("GETargets"))
            dsConfig.Tables.Add(MakeWordsTable("SMTargets"))
            MakeUserAdvancedTables(dsConfig)
            ' Each QuickList row is "P" or "G" and the provider's or group's name.
            dsConfig.Tables.Add(MakeDataTable("QuickList", New String() {"Type", cName}))
            dsConfig.Tables.Add(MakeValueTable("RankURLs"))
            dsConfig.Tables.Add(MakeWordsTable("Finds"))
            dsConfig.Tables.Add(MakeValueTable("SideList"))
            dsConfig.Tables.Add(MakeUserMiscValuesTable())
            MakeUserDataSet = dsConfig
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            MakeUserDataSet = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the shared WindowInfo for a window ID from AllWindowInfos, which LoadUserConfig
    ''' fills with one entry per ID. If the lookup throws, the error is logged and Nothing is
    ''' returned, so a caller that uses the result in a With block throws into its own handler.
    ''' </summary>
    Public Function WindowInfos(ByVal WindowName As WindowIDs) As WindowInfo
        Try
            WindowInfos = AllWindowInfos(WindowName)
            Exit Function

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        WindowInfos = Nothing
    End Function

    ''' <summary>
    ''' Writes one row per window ID, from WN_FIRST through WN_SAMPLER in enum order. LoadWindow
    ''' finds a window's row by position, WindowID - 1, so rows must stay in this order with no gaps
    ''' for each layout to come back to the right window.
    ''' </summary>
    Private Sub SaveWindows(ByRef dsConfig As DataSet)
        Dim dtWindows As DataTable = dsConfig.Tables("Windows")
        Dim WindowID As WindowIDs

        Try
            ' Every ID in the range gets a row, including any ID that StoreWindows does not
            ' refresh; such a row carries whatever its WindowInfo held, such as values loaded at
            ' start-up.
            For WindowID = WindowIDs.WN_FIRST To WindowIDs.WN_SAMPLER
                SaveWindowInfo(dtWindows, WindowInfos(WindowID))
            Next WindowID

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' Turns one WindowInfo into a Windows row: the ID, then X, Y, width and height as text, and
    ''' the visibility through TorF, which LoadWindow reads back with BoolVal.
    ''' </summary>
    Private Sub SaveWindowInfo(ByRef dtWindows As DataTable,
                                 ByVal WindowInfo As WindowInfo)

        Try
            With WindowInfo
                ' Val turns the ID into a number for the ID column; LoadWindow never reads that
                ' column and goes by row position instead.
                dtWindows.Rows.Add(New Object() _
            {Val(.WindowName),
                 .Location.X.ToString,
                 .Location.Y.ToString,
                 .Size.Width.ToString,
                 .Size.Height.ToString,
                 TorF(.Visible)
                     })
            End With

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' Copies the current bounds and visibility of each form into its WindowInfo before saving;
    ''' RestoreAllWindows pairs the same forms with the same IDs on the way back.
    ''' </summary>
    Private Sub StoreWindows()
        Try
            StoreWindow(WindowIDs.WN_FIRST, frmMiniFind)
            StoreWindow(WindowIDs.WN_FULL, frmSelvaDor)
            StoreWindow(WindowIDs.WN_SCRAPBOOK, frmScrapBook)
            StoreWindow(WindowIDs.WN_QUICKLIST, frmQuickList)
            StoreWindow(WindowIDs.WN_GROUPEDIT, frmSearchGroup)
            StoreWindow(WindowIDs.WN_SITERANK, frmSiteRank)
            StoreWindow(WindowIDs.WN_SEARCH_O_MATIC, frmSearchOMatic)
            StoreWindow(WindowIDs.WN_CUSTOM, frmCustom)
            StoreWindow(WindowIDs.WN_HYBRID, frmSearchHybrid)
            StoreWindow(WindowIDs.WN_SCRIPT_BUILDER, frmScriptBuilder)
            StoreWindow(WindowIDs.WN_SCRIPT_MONITOR, frmScriptMonitor)
            StoreWindow(WindowIDs.WN_COLOR_FONT, frmColorFont)
            StoreWindow(WindowIDs.WN_COLOR_FONT_WEB, frmColorFontWeb)
            StoreWindow(WindowIDs.WN_EDIT_COLORS, frmEditColors)
            StoreWindow(WindowIDs.WN_OPTIONS, frmOptions)
            StoreWindow(WindowIDs.WN_SAMPLER, frmSampler)

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' A minimized form reports its minimized position and size, so it is first put back to Normal,
    ''' making the stored bounds the ones the form has when restored.
    ''' </summary>
    Private Sub StoreWindow(ByVal WindowName As WindowIDs,
                         ByVal TargetForm As Form)

        Try
            If TargetForm.WindowState = FormWindowState.Minimized Then
                TargetForm.WindowState = FormWindowState.Normal
            End If

            With WindowInfos(WindowName)
                .Location = TargetForm.Location
                .Size = TargetForm.Size
                .Visible = TargetForm.Visible
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each entry of the mini window's search combo as a row, then one more row holding the
    ''' combo's selected index as text, -1 when nothing is selected. LoadTargets depends on this
    ''' layout: every row but the last is an entry and the last is the index.
    ''' </summary>
    Private Sub SaveTargets(ByRef dsConfig As DataSet)
        Dim dtTargets As DataTable = dsConfig.Tables("Targets")
        Dim MiniCboText As String

        Try
            For Each MiniCboText In frmMiniFind.cboSearchFor.Items
                dtTargets.Rows.Add(New Object() {MiniCboText})
            Next

            dtTargets.Rows.Add(New Object() { _
            frmMiniFind.cboSearchFor.SelectedIndex.ToString})

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the entries of the mini window's six advanced-search combos, each into its own table;
    ''' LoadAdvanced later fills the combos of both the mini and the full window from these same
    ''' tables.
    ''' </summary>
    Private Sub SaveAdvanced(ByRef dsConfig As DataSet)
        Dim dtAnyWords As DataTable = dsConfig.Tables("AnyWords")
        Dim dtAllWords As DataTable = dsConfig.Tables("AllWords")
        Dim dtExactPhrase As DataTable = dsConfig.Tables("ExactPhrase")
        Dim dtNotWords As DataTable = dsConfig.Tables("NotWords")
        Dim dtDomain As DataTable = dsConfig.Tables("Domain")
        Dim dtLinksTo As DataTable = dsConfig.Tables("LinksTo")
        Dim dtFilters As DataTable = dsConfig.Tables("Filters")

        Try
            With frmMiniFind

                'Save the various cboComboBoxes
                SaveCboWords(dtAnyWords, .cboAnyWords)
                SaveCboWords(dtAllWords, .cboAllWords)
                SaveCboWords(dtExactPhrase, .cboExactPhrase)
                SaveCboWords(dtNotWords, .cboNotWords)
                SaveCboWords(dtDomain, .cboDomain)
                SaveCboWords(dtLinksTo, .cboLinksTo)
            End With

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the full window's search-matic entries as they stand, blank ones included;
    ''' LoadCboWords drops blanks and duplicates when they are read back.
    ''' </summary>
    Private Sub SaveSMTargets(ByRef dsConfig As DataSet)
        Dim dtSMTargets As DataTable = dsConfig.Tables("SMTargets")
        Dim SearchTarget As String

        Try
            For Each SearchTarget In frmSelvaDor.cboSearchMatic.Items
                dtSMTargets.Rows.Add(New Object() {SearchTarget})
            Next SearchTarget
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the entries of the group editor's tool-strip target combo, which LoadGETargets puts
    ''' back into the same control.
    ''' </summary>
    Private Sub SaveGETargets(ByRef dsConfig As DataSet)
        Dim dtGETargets As DataTable = dsConfig.Tables("GETargets")
        Dim sTarget As String

        Try
            For Each sTarget In frmSearchGroup.tscTargetAvail.Items
                dtGETargets.Rows.Add(New Object() {sTarget})
            Next sTarget
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row per entry of the combo; an entry that is empty or only spaces is skipped, since
    ''' its Trim compares equal to Nothing.
    ''' </summary>
    Private Sub SaveCboWords(ByVal dtWords As DataTable,
                               ByVal cboSource As ComboBox)
        Dim InputWord As String

        Try
            For Each InputWord In cboSource.Items
                If Trim(InputWord) <> Nothing Then _
                    dtWords.Rows.Add(New Object() {InputWord})
            Next InputWord
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the quick list by kind and name rather than by object, so LoadQuickList can look each
    ''' item up again among the providers and groups loaded at start-up. Items of any other type are
    ''' not saved.
    ''' </summary>
    Private Sub SaveQuickList(ByRef dsConfig As DataSet)
        Dim dtQuickList As DataTable = dsConfig.Tables("QuickList")
        Dim Item As Object


        Try
            For Each Item In frmMiniFind.cboQuickList.Items
                If TypeOf Item Is Provider Then
                    dtQuickList.Rows.Add(New Object() {
                                             "P",
                                             CType(Item, Provider).Name})
                ElseIf TypeOf Item Is ProviderGroup Then
                    dtQuickList.Rows.Add(New Object() {
                                             "G",
                                             CType(Item, ProviderGroup).Name})
                End If
            Next Item
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the site ranker's URL list; LoadSiteRankerURLs reads it back from the "V" column
    ''' without filtering.
    ''' </summary>
    Private Sub SaveRankURLs(ByRef dsConfig As DataSet)
        Dim dtRankURLs As DataTable = dsConfig.Tables("RankURLs")
        Dim URL As String

        Try
            For Each URL In frmSiteRank.cboURL.Items
                dtRankURLs.Rows.Add(New Object() {URL})
            Next URL

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the find window's target entries; the selected entry is not saved here, and LoadFinds
    ''' restores it from CacheFindIndex.
    ''' </summary>
    Private Sub SaveFinds(ByRef dsConfig As DataSet)
        Dim dtFinds As DataTable = dsConfig.Tables("Finds")
        Dim FindsEntry As String

        Try
            For Each FindsEntry In frmFind.cboTarget.Items
                dtFinds.Rows.Add(New Object() {FindsEntry})
            Next FindsEntry
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Nodes holds only the tree's roots, so only top-level nodes are visited: an expanded root is
    ''' saved by its text, while collapsed roots and all child nodes are not recorded.
    ''' </summary>
    Private Sub SaveNodes(ByRef dsConfig As DataSet)
        Dim dtNodes As DataTable = dsConfig.Tables("SideList")
        Dim Node As TreeNode

        Try
            For Each Node In frmSelvaDor.tvwSidelist.Nodes
                If Node.IsExpanded Then
                    dtNodes.Rows.Add(New Object() {Node.Text})
                End If
            Next Node
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the shared window list and then, if UserData.XML exists, restores each part of the
    ''' saved settings from it. The target, search-matic and advanced combos are filled before
    ''' LoadUserMiscValues selects indexes in them, and LoadUserMiscValues in turn sets the stored
    ''' indexes and the side-list flag that the later calls use.
    ''' </summary>
    Public Sub LoadUserConfig()
        ' The set has no schema, so ReadXml infers tables and columns from the file: a table that
        ' was not written is Nothing when looked up, which each Load routine checks, and every
        ' value comes back as text, hence the Val and BoolVal calls.
        Dim dsUserConfig As DataSet = New DataSet

        Try
            ' One WindowInfo per window, in WindowIDs order, so AllWindowInfos(WindowID) finds it
            ' whether or not a saved layout exists.
            AllWindowInfos.Clear()
            For WindowID As WindowIDs = WindowIDs.WN_FIRST To WindowIDs.WN_LAST
                AllWindowInfos.Add(New WindowInfo(WindowID))
            Next WindowID
            ' Dir returns an empty string for a missing file, so in that case nothing is loaded
            ' and the current settings stay. The name is checked as SaveUserConfig writes it.
            If Dir(sAppPath & "UserData.XML") = Nothing Then
            Else
                ' A malformed file makes ReadXml throw; the error is logged and none of the
                ' settings are loaded, though the window list has already been rebuilt.
                dsUserConfig.ReadXml(sAppPath & "UserData.XML")

                LoadWindows(dsUserConfig)
                LoadTargets(dsUserConfig)
                LoadGETargets(dsUserConfig)
                LoadSMTargets(dsUserConfig)
                LoadAdvanced(dsUserConfig)
                LoadUserMiscValues(dsUserConfig)
                LoadSiteRankerURLs(dsUserConfig)
                LoadFinds(dsUserConfig)
                LoadQuickList(dsUserConfig)
                ' ShowSideList runs after LoadUserMiscValues has set bSideListShow and before
                ' LoadNodes, so the side list is in its saved shown state when the expanded nodes
                ' are restored.
                frmSelvaDor.ShowSideList(bSideListShow, False)
                LoadNodes(dsUserConfig)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Each window is looked up by its own ID; the windows passed True are loaded as Fixed, so only
    ''' their position and visibility are read.
    ''' </summary>
    Private Sub LoadWindows(ByVal dsConfig As DataSet)
        Dim dtWindows As DataTable = dsConfig.Tables("Windows")

        Try
            LoadWindow(dtWindows, WindowIDs.WN_FIRST)
            LoadWindow(dtWindows, WindowIDs.WN_FULL)
            LoadWindow(dtWindows, WindowIDs.WN_SCRAPBOOK)
            LoadWindow(dtWindows, WindowIDs.WN_QUICKLIST)
            LoadWindow(dtWindows, WindowIDs.WN_GROUPEDIT)
            LoadWindow(dtWindows, WindowIDs.WN_PROVIDER)
            LoadWindow(dtWindows, WindowIDs.WN_SITERANK)
            LoadWindow(dtWindows, WindowIDs.WN_SEARCH_O_MATIC, True)
            LoadWindow(dtWindows, WindowIDs.WN_CUSTOM)
            LoadWindow(dtWindows, WindowIDs.WN_HYBRID, True)
            LoadWindow(dtWindows, WindowIDs.WN_SCRIPT_BUILDER)
            LoadWindow(dtWindows, WindowIDs.WN_SCRIPT_MONITOR)
            LoadWindow(dtWindows, WindowIDs.WN_COLOR_FONT)
            LoadWindow(dtWindows, WindowIDs.WN_COLOR_FONT_WEB)
            LoadWindow(dtWindows, WindowIDs.WN_EDIT_COLORS, True)
            LoadWindow(dtWindows, WindowIDs.WN_OPTIONS, True)
            LoadWindow(dtWindows, WindowIDs.WN_SAMPLER)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Copies one Windows row into the window's WindowInfo. The row is found by position: WindowID
    ''' 3 reads Rows(2), the third row SaveWindows wrote. A file with fewer rows than the ID leaves
    ''' that window's info untouched.
    ''' </summary>
    Private Sub LoadWindow(ByVal dtWindows As DataTable,
                            ByVal WindowID As WindowIDs,
                            Optional ByVal Fixed As Boolean = False)

        Dim drWindow As DataRow
        ' Declared as Object, so the property sets below are late-bound, which Option Strict Off
        ' allows.
        Dim objWindowInfo As Object

        Try
            If WindowID <= dtWindows.Rows.Count Then
                drWindow = dtWindows.Rows(WindowID - 1)
                objWindowInfo = AllWindowInfos(WindowID)

                objWindowInfo.Location = New Point(Val(ColValue(drWindow, "X", Nothing)),
                                                       Val(ColValue(drWindow, "Y", Nothing)))
                If Not Fixed Then
                    objWindowInfo.Size = New Size(Val(ColValue(drWindow, "W", Nothing)),
                                                                      Val(ColValue(drWindow, "H", Nothing)))
                End If
                objWindowInfo.Visible = BoolVal(ColValue(drWindow, "V", Nothing))

                objWindowInfo = Nothing
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reads only the WindowInfo values, so the forms take the layout that LoadUserConfig last
    ''' loaded into AllWindowInfos.
    ''' </summary>
    Public Sub RestoreAllWindows()
        Try
            ' The same window for each ID as StoreWindows uses.
            RestoreWindow(WindowIDs.WN_FIRST, frmMiniFind)
            RestoreWindow(WindowIDs.WN_FULL, frmSelvaDor)
            RestoreWindow(WindowIDs.WN_SCRAPBOOK, frmScrapBook)
            RestoreWindow(WindowIDs.WN_QUICKLIST, frmQuickList)
            RestoreWindow(WindowIDs.WN_GROUPEDIT, frmSearchGroup)
            RestoreWindow(WindowIDs.WN_SITERANK, frmSiteRank)
            RestoreWindow(WindowIDs.WN_SEARCH_O_MATIC, frmSearchOMatic)
            RestoreWindow(WindowIDs.WN_CUSTOM, frmCustom)
            RestoreWindow(WindowIDs.WN_HYBRID, frmSearchHybrid)
            RestoreWindow(WindowIDs.WN_SCRIPT_BUILDER, frmScriptBuilder)
            RestoreWindow(WindowIDs.WN_SCRIPT_MONITOR, frmScriptMonitor)
            RestoreWindow(WindowIDs.WN_COLOR_FONT, frmColorFont)
            RestoreWindow(WindowIDs.WN_COLOR_FONT_WEB, frmColorFontWeb)
            RestoreWindow(WindowIDs.WN_EDIT_COLORS, frmEditColors)
            RestoreWindow(WindowIDs.WN_OPTIONS, frmOptions)
            RestoreWindow(WindowIDs.WN_SAMPLER, frmSampler)

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' Location counts as empty only at 0,0 and Size only at 0 by 0, so a window saved exactly at
    ''' 0,0 also keeps its designed position.
    ''' </summary>
    Private Sub RestoreWindow(ByVal WindowName As WindowIDs,
                              ByVal TargetForm As Form)

        Try
            With WindowInfos(WindowName)
                ' A window with no saved layout keeps its designed bounds, and a fixed window,
                ' whose size LoadWindow does not read, keeps its designed size.
                If Not .Location.IsEmpty Then TargetForm.Location = .Location
                If Not .Size.IsEmpty Then TargetForm.Size = .Size
                ' The mini and full windows are shown later by SetFormMode, from FormMode.
                If WindowName <> WindowIDs.WN_MINI And WindowName <> WindowIDs.WN_FULL Then
                    TargetForm.Visible = .Visible
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub LoadTargets(ByVal dsConfig As DataSet)
        Dim dtTargets As DataTable = dsConfig.Tables("Targets")
        Dim iRow As Integer
        Dim SearchTarget As String

        Try
            ' SaveTargets always ends the table with the index row. With three entries and index 1
            ' saved, the table has four rows: rows 0 to 2 are added as entries and row 3 selects
            ' entry 1.
            If dtTargets IsNot Nothing Then
                ' Every row but the last is a search entry. The entries go to all the combos that
                ' AddNewCboWords keeps in step.
                For iRow = 0 To dtTargets.Rows.Count - 2
                    SearchTarget = ColValue(dtTargets.Rows(iRow), "W")
                    ' InCbo keeps each combo free of duplicates, so an entry a combo already holds
                    ' is not added a second time.
                    If Not InCbo(frmMiniFind.cboSearchFor, SearchTarget) Then frmMiniFind.cboSearchFor.Items.Add(SearchTarget)
                    If Not InCbo(frmSelvaDor.cboSearchFor, SearchTarget) Then frmSelvaDor.cboSearchFor.Items.Add(SearchTarget)
                    If Not InCbo(frmSelvaDor.cboSearchHybrid, SearchTarget) Then frmSelvaDor.cboSearchHybrid.Items.Add(SearchTarget)
                    If Not InCbo(frmSearchHybrid.cboSearchHybrid, SearchTarget) Then frmSearchHybrid.cboSearchHybrid.Items.Add(SearchTarget)
                Next iRow

                ' The last row is the mini combo's selected index.
                SetSavedIndex(frmMiniFind.cboSearchFor, Val(ColValue(dtTargets.Rows(dtTargets.Rows.Count - 1), "W", "-1")))
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub LoadGETargets(ByVal dsConfig As DataSet)
        Try
            ' LoadCboWords takes a ComboBox, so the tool-strip control is passed as the ComboBox
            ' it hosts.
            LoadCboWords(dsConfig.Tables("GETargets"), frmSearchGroup.tscTargetAvail.ComboBox)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub LoadSMTargets(ByVal dsConfig As DataSet)
        Try
            ' Both combos that AddNewSMCboWords keeps in step.
            LoadCboWords(dsConfig.Tables("SMTargets"), frmSelvaDor.cboSearchMatic)
            LoadCboWords(dsConfig.Tables("SMTargets"), frmSearchOMatic.cboTarget)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub LoadAdvanced(ByVal dsConfig As DataSet)
        Try
            ' The words go to the mini and the full window alike, as AddNewAdvCboWords keeps them.
            ' SaveAdvanced writes no Filters rows, so that table is not read.
            With frmMiniFind
                LoadCboWords(dsConfig.Tables("AnyWords"), .cboAnyWords)
                LoadCboWords(dsConfig.Tables("AllWords"), .cboAllWords)
                LoadCboWords(dsConfig.Tables("ExactPhrase"), .cboExactPhrase)
                LoadCboWords(dsConfig.Tables("NotWords"), .cboNotWords)
                LoadCboWords(dsConfig.Tables("Domain"), .cboDomain)
                LoadCboWords(dsConfig.Tables("LinksTo"), .cboLinksTo)
            End With
            With frmSelvaDor
                LoadCboWords(dsConfig.Tables("AnyWords"), .cboAnyWords)
                LoadCboWords(dsConfig.Tables("AllWords"), .cboAllWords)
                LoadCboWords(dsConfig.Tables("ExactPhrase"), .cboExactPhrase)
                LoadCboWords(dsConfig.Tables("NotWords"), .cboNotWords)
                LoadCboWords(dsConfig.Tables("Domain"), .cboDomain)
                LoadCboWords(dsConfig.Tables("LinksTo"), .cboLinksTo)
            End With

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the "W" value of each row to the combo, skipping blank values and values the combo
    ''' already holds, so loading the same table twice adds nothing new.
    ''' </summary>
    Private Sub LoadCboWords(ByVal dtWords As DataTable,
                               ByVal cboTarget As ComboBox)
        Dim drWord As DataRow
        Dim InputWord As String

        Try
            ' WriteXml leaves out empty tables, so an absent table adds nothing.
            If dtWords IsNot Nothing Then
                For Each drWord In dtWords.Rows
                    InputWord = ColValue(drWord, "W")
                    If Trim(InputWord) <> Nothing AndAlso Not InCbo(cboTarget, InputWord) Then
                        cboTarget.Items.Add(InputWord)
                    End If
                Next drWord
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Adds every saved URL as it stands; unlike LoadCboWords, no blank or duplicate check is made.
    ''' </summary>
    Private Sub LoadSiteRankerURLs(ByVal dsConfig As DataSet)
        Dim dtRankURLs As DataTable = dsConfig.Tables("RankURLs")
        Dim drURL As DataRow

        Try
            If dtRankURLs IsNot Nothing Then
                For Each drURL In dtRankURLs.Rows
                    frmSiteRank.cboURL.Items.Add(ColValue(drURL, "V"))
                Next drURL
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub LoadFinds(ByVal dsConfig As DataSet)
        Try
            ' The list must be filled first: SetSavedIndex ignores an index at or beyond the item
            ' count, so the saved index only takes effect once the entries are in.
            LoadCboWords(dsConfig.Tables("Finds"), frmFind.cboTarget)
            ' CacheFindIndex was read by LoadUserMiscValues, before the list was filled.
            SetSavedIndex(frmFind.cboTarget, CacheFindIndex)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both quick lists from the saved kind and name pairs, resolving each name to the
    ''' live provider or group object. BaseProviders is searched before MyProviders, so a name
    ''' present in both resolves to the base provider.
    ''' </summary>
    Private Sub LoadQuickList(ByVal dsConfig As DataSet)
        Dim dtQuickList As DataTable = dsConfig.Tables("QuickList")
        Dim drItem As DataRow
        Dim ItemName As String
        Dim Item As Object

        Try
            If dtQuickList IsNot Nothing Then
                For Each drItem In dtQuickList.Rows
                    ItemName = ColValue(drItem, cName)
                    ' Item is reset for each row, so a row that matches nothing cannot reuse the
                    ' previous row's object.
                    Item = Nothing
                    ' "P" names a provider and "G" a group, as SaveQuickList tags them. A name that
                    ' is no longer loaded is dropped.
                    If ItemName = Nothing Then
                    ElseIf ColValue(drItem, "Type") = "P" Then
                        If BaseProviders.Contains(ItemName) Then
                            Item = BaseProviders(ItemName)
                        ElseIf MyProviders.Contains(ItemName) Then
                            Item = MyProviders(ItemName)
                        End If
                    ElseIf ColValue(drItem, "Type") = "G" Then
                        Item = FindProviderGroup(ItemName)
                    End If
                    ' Both quick lists get the item, as the code adding to them keeps them alike.
                    If Item IsNot Nothing Then
                        frmMiniFind.cboQuickList.Items.Add(Item)
                        frmSelvaDor.cboQuickList.Items.Add(Item)
                    End If
                Next drItem

                ' The indexes were read by LoadUserMiscValues, before the lists were filled.
                SetSavedIndex(frmMiniFind.cboQuickList, QuickListMiniIndex)
                SetSavedIndex(frmSelvaDor.cboQuickList, QuickListMainIndex)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces ExpandedNodes with the saved root names and then has frmSelvaDor expand them; a
    ''' missing table leaves ExpandedNodes as it was and nothing is re-expanded here.
    ''' </summary>
    Private Sub LoadNodes(ByVal dsConfig As DataSet)
        Dim dtNodes As DataTable = dsConfig.Tables("SideList")
        Dim drNode As DataRow

        Try
            If dtNodes IsNot Nothing Then
                ' The saved names are the top-level nodes that were expanded.
                ExpandedNodes.Clear()
                For Each drNode In dtNodes.Rows
                    ExpandedNodes.Add(ColValue(drNode, "V"))
                Next drNode
                frmSelvaDor.RestoreExpandedNodes()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the user data table of scalar settings: global modes, indexes kept for later, find
    ''' locations, the scrap book state and the selected index of many combos on the main, mini,
    ''' quick-list and group-editor windows. Each value falls back to a default when its column is
    ''' missing, most often the current value, so a file lacking a setting leaves that setting
    ''' alone.
    ''' </summary>
    Private Sub LoadUserMiscValues(ByVal dsConfig As DataSet)
        Dim dtUserData As DataTable = dsConfig.Tables(cUserData)
        Dim Bits() As String
        Dim FormName As String

        Try
            If dtUserData IsNot Nothing Then
                ' Global. A value missing from the row keeps the current setting.
                FormMode = Val(GetNamedColumn(dtUserData, cFormMode, CStr(Val(FormMode))))
                SearchModeMain = Val(GetNamedColumn(dtUserData, cSearchModeMain, CStr(Val(SearchModeMain))))
                SearchModeMini = Val(GetNamedColumn(dtUserData, cSearchModeMini, CStr(Val(SearchModeMini))))
                DefaultBrowser = Val(GetNamedColumn(dtUserData, cDefaultBrowser, CStr(Val(DefaultBrowser))))
                ResultsDest = Val(GetNamedColumn(dtUserData, cResultsDest, CStr(Val(ResultsDest))))
                ResultView = Val(GetNamedColumn(dtUserData, cResultView, CStr(Val(ResultView))))
                bSideListShow = BoolVal(GetNamedColumn(dtUserData, cSideListVis, TorF(bSideList)))

                ' These are applied later, once the lists and text they point into are filled: by
                ' LoadQuickList, LoadFinds, RestoreCacheList, frmSelvaDor.Init and Init.
                QuickListMainIndex = Val(GetNamedColumn(dtUserData, cQuickListIdxS, "-1"))
                QuickListMiniIndex = Val(GetNamedColumn(dtUserData, cQuickListIdxT, "-1"))
                CacheTargetIndex = Val(GetNamedColumn(dtUserData, cSearchesIdx, "-1"))
                CacheFindIndex = Val(GetNamedColumn(dtUserData, cFindTargetIdx, "-1"))
                FullListIndex = Val(GetNamedColumn(dtUserData, cGroupsIdx, "0"))
                ' SideListGroup is kept as text, and is Nothing when absent, unlike the numeric
                ' indexes around it.
                SideListGroup = GetNamedColumn(dtUserData, cSidelistIdx, Nothing)
                ResultsTop = Val(GetNamedColumn(dtUserData, cTopLine, "0"))
                ResultsCaret = Val(GetNamedColumn(dtUserData, cSelStart, "0"))

                ' The find locations are saved as "X.Y".
                Bits = Split(GetNamedColumn(dtUserData, cResFindLoc, "0.0"), ".")
                ' "120.45" gives the point (120, 45); a value with no dot, such as "7", splits
                ' into one part, so Bits(0) and Bits(UBound(Bits)) are the same and the point is
                ' (7, 7).
                ResultsFindLocation = New Point(Val(Bits(0)), Val(Bits(UBound(Bits))))
                Bits = Split(GetNamedColumn(dtUserData, cScrapFindLoc, "0.0"), ".")
                ScrapBookFindLocation = New Point(Val(Bits(0)), Val(Bits(UBound(Bits))))

                ' LoadLastScraps opens the saved book, then turns to InitialPage.
                CurrentBook = GetNamedColumn(dtUserData, cCurBook, CurrentBook)
                CurrentPage = GetNamedColumn(dtUserData, cCurPage, Nothing)
                InitialPage = CurrentPage
                ScrapBookZoom = Val(GetNamedColumn(dtUserData, cScrapZoom, CStr(ScrapBookZoom)))

                ' frmSelvaDor
                With frmSelvaDor
                    ' These run after LoadTargets, LoadSMTargets and LoadAdvanced, so those combos
                    ' already hold the saved entries; for any other combo the index applies only
                    ' if the combo already has more items than the index.
                    SetSavedIndex(.cboSearchFor, dtUserData, cSearchForIdxS)
                    SetSavedIndex(.cboSearchMatic, dtUserData, cSearchMaticIdx)
                    ' The up-down values fall back to their current Value, so a missing setting
                    ' leaves the control unchanged.
                    .updProviders.Value = Val(GetNamedColumn(dtUserData, cProvidersVal, CStr(.updProviders.Value)))
                    SetSavedIndex(.cboSearchHybrid, dtUserData, cSearchHybridIdx)
                    SetSavedIndex(.cboHybridMeta, dtUserData, cHybridMetaIdx)
                    SetSavedIndex(.cboHybridCategories, dtUserData, cHybridCatIdx)
                    .updHybridLimit.Value = Val(GetNamedColumn(dtUserData, cHybridLimitVal, CStr(.updHybridLimit.Value)))
                    SetSavedIndex(.cboHybridGroups, dtUserData, cHybridWebIdx)
                    SetSavedIndex(.cboAge, dtUserData, cAgeIdxS)
                    SetSavedIndex(.cboAllWords, dtUserData, cAllWordsIdxS)
                    SetSavedIndex(.cboAnyWords, dtUserData, cAnyWordsIdxS)
                    SetSavedIndex(.cboContent, dtUserData, cContentIdxS)
                    SetSavedIndex(.cboDomain, dtUserData, cDomainIdxS)
                    SetSavedIndex(.cboExactPhrase, dtUserData, cExactPhraseIdxS)
                    SetSavedIndex(.cboFormat, dtUserData, cFormatIdxS)
                    SetSavedIndex(.cboLanguage, dtUserData, cLanguageIdxS)
                    SetSavedIndex(.cboLinksTo, dtUserData, cLinksToIdxS)
                    SetSavedIndex(.cboLocation, dtUserData, cLocationIdxS)
                    SetSavedIndex(.cboNotWords, dtUserData, cNotWordsIdxS)
                    SetSavedIndex(.cboRegion, dtUserData, cRegionIdxS)
                    ' The zoom and side-list width fall back to ResultsZoom and the panel's
                    ' current width, so a missing value reapplies the present one.
                    .SetZoomFactor(Val(GetNamedColumn(dtUserData, cZoomFactor, CStr(ResultsZoom))))
                    .SetSideListWidth(Val(GetNamedColumn(dtUserData, cSideListWidth, CStr(.pnlSideList.Width))))
                    ' Each argument is True only for the browser DefaultBrowser matches, so at
                    ' most one is True, and a value matching none of the six passes all False.
                    .SetDefaultBrowser(DefaultBrowser = BrowserTypes.BT_EXPLORER, DefaultBrowser = BrowserTypes.BT_FIREFOX,
                                       DefaultBrowser = BrowserTypes.BT_OPERA, DefaultBrowser = BrowserTypes.BT_FLOCK,
                                       DefaultBrowser = BrowserTypes.BT_CHROME, DefaultBrowser = BrowserTypes.BT_USER)
                End With
                ' frmMiniFind
                With frmMiniFind
                    ' LoadTargets has already selected an index from the Targets row, and a value
                    ' stored under cSearchForIdxT replaces it here.
                    SetSavedIndex(.cboSearchFor, dtUserData, cSearchForIdxT)
                    ' ShowFullList gets the saved flag, or the cover label's current visibility
                    ' when none is saved.
                    .ShowFullList(BoolVal(GetNamedColumn(dtUserData, cProvidersCoverVis, TorF(.lblProvidersCover.Visible))))
                    SetSavedIndex(.tscCategories, dtUserData, cCategoriesIdx)
                    SetSavedIndex(.cboAge, dtUserData, cAgeIdxT)
                    SetSavedIndex(.cboAllWords, dtUserData, cAllWordsIdxT)
                    SetSavedIndex(.cboAnyWords, dtUserData, cAnyWordsIdxT)
                    SetSavedIndex(.cboContent, dtUserData, cContentIdxT)
                    SetSavedIndex(.cboDomain, dtUserData, cDomainIdxT)
                    SetSavedIndex(.cboExactPhrase, dtUserData, cExactPhraseIdxT)
                    SetSavedIndex(.cboFormat, dtUserData, cFormatIdxT)
                    SetSavedIndex(.cboLanguage, dtUserData, cLanguageIdxT)
                    SetSavedIndex(.cboLinksTo, dtUserData, cLinksToIdxT)
                    SetSavedIndex(.cboLocation, dtUserData, cLocationIdxT)
                    SetSavedIndex(.cboNotWords, dtUserData, cNotWordsIdxT)
                    SetSavedIndex(.cboRegion, dtUserData, cRegionIdxT)
                    ' The same pattern as SetDefaultBrowser, with ResultsDest compared against the
                    ' BrowserTypes values.
                    .SetResultsOutput(ResultsDest = BrowserTypes.BT_EXPLORER, ResultsDest = BrowserTypes.BT_FIREFOX,
                                      ResultsDest = BrowserTypes.BT_OPERA, ResultsDest = BrowserTypes.BT_FLOCK,
                                      ResultsDest = BrowserTypes.BT_CHROME, ResultsDest = BrowserTypes.BT_USER)
                End With
                ' frmQuickList
                SetSavedIndex(frmQuickList.tscCategories, dtUserData, cQLMgrCatIdx)
                ' frmSearchGroup
                With frmSearchGroup
                    SetSavedIndex(.tscOwner, dtUserData, cOwnerIdxGE)
                    SetSavedIndex(.tscCategories, dtUserData, cCategoriesIdxGE)
                    SetSavedIndex(.tscGroups, dtUserData, cGroupsIdxGE)
                    SetSavedIndex(.cboTarget, dtUserData, cTargetIdxGE)
                End With
                ' Search Forms: the form is saved, by name, only in Forms mode.
                FormName = GetNamedColumn(dtUserData, cSearchForm, Nothing)
                ' The form loads from a folder named after it, so a saved name of Books would load
                ' sFormsPath & "Books\Books.xml".
                If SearchModeMain = SearchModes.SM_FORM And FormName <> Nothing Then
                    frmSelvaDor.LoadForm(sFormsPath & FormName & "\" & FormName & ".xml")
                End If
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' A selected index missing from the UserData row keeps the combo's current selection.
    ''' </summary>
    Private Sub SetSavedIndex(ByVal cboTarget As Object, ByVal dtUserData As DataTable, ByVal Column As String)
        ' The fallback is the combo's own SelectedIndex as text, so a missing column re-selects
        ' the current item and changes nothing.
        Try
            SetSavedIndex(cboTarget, Val(GetNamedColumn(dtUserData, Column, CStr(cboTarget.SelectedIndex))))
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The combo is late-bound, so combo boxes and tool-strip combos both work. An index past the
    ''' end of the list, as after the list has changed, leaves the selection as it is.
    ''' </summary>
    Private Sub SetSavedIndex(ByVal cboTarget As Object, ByVal Index As Integer)
        ' An index of -1 is below any count and clears the selection, while one below -1 makes
        ' SelectedIndex throw, which is logged. With five items, a saved 7 is ignored and a saved
        ' 4 is applied.
        Try
            If Index < cboTarget.Items.Count Then cboTarget.SelectedIndex = Index
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Module
