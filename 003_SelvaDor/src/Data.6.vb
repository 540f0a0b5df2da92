Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Windows.Forms


Partial Module Data

    ''' <summary>
    ''' This builds a DataSet with one table named UserWebTheme, holding one column per theme
    ''' setting. It returns Nothing on failure, so callers must check for that.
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

    Public Sub LoadColors(ByRef Colors As Collection,
                           ByVal FileName As String,
                           ByVal Custom As Boolean)

        ' Custom is stored on every colour read from this file, which marks them as user colours
        ' or built-in colours.
        Dim ColorsSet As DataSet = MakeColorsDataSet()
        Dim ColorsTable As DataTable
        Dim ColorRow As DataRow

        Try
            If Dir(sAppPath & FileName) <> Nothing Then
                ColorsSet.ReadXml(sAppPath & FileName)
                    ColorsTable = ColorsSet.Tables(UserColors)
                    ' The existing colours are cleared only when the file has rows. A missing
                    ' table or an empty table leaves the current collection as it is.
                    If Not (ColorsTable Is Nothing OrElse ColorsTable.Rows.Count <= 0) Then
                        Colors.Clear()
                        For Each ColorRow In ColorsTable.Rows
                            If Not Colors.Contains(ColorRow(cColorName)) Then
                                ' Colours are saved with ToArgb as signed integers, so alpha goes
                                ' into the sign. Opaque red is stored as -65536, and Val turns
                                ' that back into the same ARGB value. Names are the collection
                                ' keys, so when a file repeats a name only its first row is kept.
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

    Public Sub SaveColors()
        Dim ColorsSet As DataSet = MakeColorsDataSet()
        Dim ColorsTable As DataTable
        Dim colorItem As ColorItem

        Try
            ColorsTable = ColorsSet.Tables(UserColors)
            ' Only CustomColors are written, so built-in colours never end up in this file.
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
    ''' This returns Nothing if the table cannot be built. LoadColors and SaveColors then fail
    ''' inside their own Try blocks and log the error.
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

    Public Sub SaveUserConfig()
        Dim dsConfig As DataSet = MakeUserDataSet()

        Try
            ' StoreWindows must run before SaveWindows, because SaveWindows writes what
            ' StoreWindows has just copied from the open forms.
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
            ' Every Save routine catches its own errors, so one failing part still lets the rest
            ' of the file be written. WriteXml replaces the whole file.
            dsConfig.WriteXml(sAppPath & "UserData.XML")

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' This returns Nothing when the lookup throws, for example for an ID that is not in
    ''' AllWindowInfos.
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

    Private Sub SaveWindows(ByRef dsConfig As DataSet)
        Dim dtWindows As DataTable = dsConfig.Tables("Windows")
        Dim WindowID As WindowIDs

        Try
            ' This walks every ID from WN_FIRST to WN_SAMPLER and writes one row per ID. That enum
            ' order is the row order LoadWindow depends on.
            For WindowID = WindowIDs.WN_FIRST To WindowIDs.WN_SAMPLER
                SaveWindowInfo(dtWindows, WindowInfos(WindowID))
            Next WindowID

        Catch ex As Exception

            LogError(ex, Nothing, Nothing)

        End Try
    End Sub

    Private Sub SaveWindowInfo(ByRef dtWindows As DataTable,
                                 ByVal WindowInfo As WindowInfo)

        Try
            With WindowInfo
                ' The values follow the table's column order: window ID, X, Y, width, height,
                ' visible. Coordinates are stored as text and turned back into numbers with Val on
                ' load.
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

    Private Sub StoreWindow(ByVal WindowName As WindowIDs,
                         ByVal TargetForm As Form)

        Try
            ' A minimized form reports its minimized position and size, not its normal bounds.
            ' Restoring it first keeps those values out of the saved layout.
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

    Private Sub SaveTargets(ByRef dsConfig As DataSet)
        Dim dtTargets As DataTable = dsConfig.Tables("Targets")
        Dim MiniCboText As String

        Try
            For Each MiniCboText In frmMiniFind.cboSearchFor.Items
                dtTargets.Rows.Add(New Object() {MiniCboText})
            Next

            ' The selected index is stored as one extra row after all the items, so the last row
            ' of Targets is not a search entry. With nothing selected it is saved as "-1".
            dtTargets.Rows.Add(New Object() { _
            frmMiniFind.cboSearchFor.SelectedIndex.ToString})

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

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
                SaveCboWords(dtAnyWords, .cboAllWords)
                SaveCboWords(dtAllWords, .cboAnyWords)
                SaveCboWords(dtExactPhrase, .cboExactPhrase)
                SaveCboWords(dtNotWords, .cboNotWords)
                SaveCboWords(dtDomain, .cboDomain)
                SaveCboWords(dtLinksTo, .cboLinksTo)
            End With

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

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

    Private Sub SaveGETargets(ByRef dsConfig As DataSet)
        Dim dtGETargets As DataTable = dsConfig.Tables("GETargets")
        Dim GooTargets As String

        Try
            For Each GooTargets In frmSearchGroup.tscTargetAvail.Items
                dtGETargets.Rows.Add(New Object() {GooTargets})
            Next GooTargets
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub SaveCboWords(ByVal dtWords As DataTable,
                               ByVal cboSource As ComboBox)
        Dim InputWord As String

        Try
            For Each InputWord In cboSource.Items
                ' Blank and whitespace-only entries are skipped, so they do not come back as empty
                ' history rows.
                If Trim(InputWord) <> Nothing Then _
                    dtWords.Rows.Add(New Object() {InputWord})
            Next InputWord
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub SaveQuickList(ByRef dsConfig As DataSet)
        Dim dtQuickList As DataTable = dsConfig.Tables("QuickList")
        Dim Item As Object


        Try
            For Each Item In frmMiniFind.cboQuickList.Items
                If TypeOf Item Is Provider Then
                    ' Each entry gets a tag, "P" for a provider or "G" for a group, so the loader
                    ' can tell which kind the name refers to. Items of any other type are not
                    ' saved.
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

    Private Sub SaveNodes(ByRef dsConfig As DataSet)
        Dim dtNodes As DataTable = dsConfig.Tables("SideList")
        Dim Node As TreeNode

        Try
            ' Only top-level nodes are checked, and each one is saved by its text. Expanded child
            ' nodes are not recorded, and nodes with the same text cannot be told apart.
            For Each Node In frmSelvaDor.tvwSidelist.Nodes
                If Node.IsExpanded Then
                    dtNodes.Rows.Add(New Object() {Node.Text})
                End If
            Next Node
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub LoadUserConfig()
        ' This is an untyped DataSet, so the tables and columns are taken from the file itself. A
        ' table missing from the file comes back as Nothing, and that loader's error is logged.
        Dim dsUserConfig As DataSet = New DataSet

        Try
            ' Dir returns an empty string for a missing file, so in that case nothing is loaded
            ' and the current settings stay. File names on Windows ignore case, so ".xml" and
            ' ".XML" refer to the same file.
            If Dir(sAppPath & "UserData.xml") = Nothing Then
            Else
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
                ' The side list is shown before LoadNodes, so the saved expanded nodes are applied
                ' to a list that is already displayed.
                frmSelvaDor.ShowSideList(bSideListShow, False)
                LoadNodes(dsUserConfig)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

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

    Private Sub LoadWindow(ByVal dtWindows As DataTable,
                            ByVal WindowID As WindowIDs,
                            Optional ByVal Fixed As Boolean = False)

        Dim drWindow As DataRow
        Dim objWindowInfo As Object

        Try
            If WindowID <= dtWindows.Rows.Count Then
                ' Row WindowID - 1 is read as the saved row for this window, so rows must be in
                ' enum order starting from WN_FIRST, as SaveWindows writes them. The count check
                ' skips IDs past the end of a shorter file.
                drWindow = dtWindows.Rows(WindowID - 1)
                objWindowInfo = AllWindowInfos(WindowID)

                objWindowInfo.Location = New Point(Val(ColValue(drWindow, "X", Nothing)),
                                                       Val(ColValue(drWindow, "Y", Nothing)))
                ' Fixed windows get back only their position and visibility. Any saved width and
                ' height are ignored for them.
                If Not Fixed Then
                    objWindowInfo.Size = New Size(Val(ColValue(drWindow, "W", Nothing)),
                                                                      Val(ColValue(drWindow, "H", Nothing)))
                End If
                ' A missing V column goes through BoolVal with a default of Nothing.
                objWindowInfo.Visible = BoolVal(ColValue(drWindow, "V", Nothing))

                objWindowInfo = Nothing
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Module
