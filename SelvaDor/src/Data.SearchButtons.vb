' Stores user settings and search-button definitions in ADO.NET DataSets and reads them back.
' SaveUserMiscValues copies global modes and control states from several forms into a single row;
' MakeUserMiscValuesTable defines the columns for that row. SaveSearchButtons and
' LoadSearchButtons round-trip the user button through SButtons.XML, with each folder's items
' stored in its own table. MakeDataTable builds every table, and ColValue reads cells back as
' strings with a fallback. Every method catches its own exceptions, passes them to
' Globals.LogError, and returns Nothing or returns early.
Imports System.Data.OleDb
Imports System.Xml
Imports System.Collections.ObjectModel
Imports ParseLib
Imports UrlLib

Partial Module Data

#Region "Methods"

#Region "User Data"

    ''' <summary>
    ''' Adds one row to the user-data table and passes row index 0 to every SetNamedColumn call, so
    ''' the table must be empty before the call for the new row to be the one filled. An exception
    ''' partway through keeps the columns already written and skips the rest.
    ''' </summary>
    Private Sub SaveUserMiscValues(ByRef dsConfig As System.Data.DataSet)
        ' Tables returns Nothing when no table has this name; the Rows.Add call below then throws
        ' inside the Try and is logged.
        Dim dtUserData As System.Data.DataTable = dsConfig.Tables(cUserData)

        Try

            dtUserData.Rows.Add()
            ' Global
            SetNamedColumn(dtUserData, cFormMode, CStr(Val(Globals.FormMode)), 0)
            SetNamedColumn(dtUserData, cSearchModeMain, CStr(Val(Globals.SearchModeMain)), 0)
            SetNamedColumn(dtUserData, cSearchModeMini, CStr(Val(Globals.SearchModeMini)), 0)
            SetNamedColumn(dtUserData, cDefaultBrowser, CStr(Val(Globals.DefaultBrowser)), 0)
            SetNamedColumn(dtUserData, cResultsDest, CStr(Val(Globals.ResultsDest)), 0)
            ' frmSelvaDor
            With SelvaDor.frmSelvaDor
                ' SelectedIndex is -1 when the combo has no selection, and that value is stored
                ' unchanged.
                SetNamedColumn(dtUserData, cQuickListIdxS, .cboQuickList.SelectedIndex, 0)
                ' This stores the node's text, not an index; with no node selected it is left out.
                If .tvwSidelist.SelectedNode IsNot Nothing Then SetNamedColumn(dtUserData, cSidelistIdx, .tvwSidelist.SelectedNode.Text, 0)
                SetNamedColumn(dtUserData, cSearchForIdxS, .cboSearchFor.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cSearchMaticIdx, .cboSearchMatic.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cProvidersVal, .updProviders.Value, 0)
                SetNamedColumn(dtUserData, cSearchesIdx, .tscSearches.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cTopLine, .rtfResults.GetFirstCharIndexFromLine(.GetFirstLineVisible(.rtfResults)), 0)
                SetNamedColumn(dtUserData, cSelStart, .rtfResults.SelectionStart, 0)
                SetNamedColumn(dtUserData, cResultView, CStr(Val(Globals.ResultView)), 0)
                SetNamedColumn(dtUserData, cZoomFactor, .rtfResults.ZoomFactor, 0)
                SetNamedColumn(dtUserData, cSideListVis, Globals.TorF(Globals.bSideList), 0)
                SetNamedColumn(dtUserData, cSideListWidth, .pnlSideList.Width, 0)
                SetNamedColumn(dtUserData, cSearchHybridIdx, .cboSearchHybrid.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cHybridMetaIdx, .cboHybridMeta.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cHybridCatIdx, .cboHybridCategories.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cHybridLimitVal, CStr(Val(.updHybridLimit.Value)), 0)
                SetNamedColumn(dtUserData, cHybridWebIdx, .cboHybridGroups.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cAgeIdxS, .cboAge.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cAllWordsIdxS, .cboAllWords.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cAnyWordsIdxS, .cboAnyWords.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cContentIdxS, .cboContent.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cDomainIdxS, .cboDomain.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cExactPhraseIdxS, .cboExactPhrase.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cFormatIdxS, .cboFormat.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cLanguageIdxS, .cboLanguage.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cLinksToIdxS, .cboLinksTo.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cLocationIdxS, .cboLocation.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cNotWordsIdxS, .cboNotWords.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cRegionIdxS, .cboRegion.SelectedIndex, 0)
            End With
            ' frmMiniFind
            With SelvaDor.frmMiniFind
                SetNamedColumn(dtUserData, cQuickListIdxT, .cboQuickList.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cSearchForIdxT, .cboSearchFor.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cProvidersCoverVis, Globals.TorF(.lblProvidersCover.Visible), 0)
                SetNamedColumn(dtUserData, cCategoriesIdx, .tscCategories.SelectedIndex, 0)
                ' Only the first selected group index is kept; with no selection "0" is written,
                ' so the column always holds a value.
                If .lvwGroups.SelectedIndices.Count > 0 Then
                    SetNamedColumn(dtUserData, cGroupsIdx, .lvwGroups.SelectedIndices(0), 0)
                Else
                    SetNamedColumn(dtUserData, cGroupsIdx, CStr(0), 0)
                End If
                SetNamedColumn(dtUserData, cAgeIdxT, .cboAge.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cAllWordsIdxT, .cboAllWords.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cAnyWordsIdxT, .cboAnyWords.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cContentIdxT, .cboContent.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cDomainIdxT, .cboDomain.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cExactPhraseIdxT, .cboExactPhrase.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cFormatIdxT, .cboFormat.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cLanguageIdxT, .cboLanguage.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cLinksToIdxT, .cboLinksTo.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cLocationIdxT, .cboLocation.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cNotWordsIdxT, .cboNotWords.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cRegionIdxT, .cboRegion.SelectedIndex, 0)
            End With
            With frmFind
                SetNamedColumn(dtUserData, cFindTargetIdx, .cboTarget.SelectedIndex, 0)
                ' The point is saved as X, a dot, then Y, so the location (120, 45) becomes
                ' "120.45".
                SetNamedColumn(dtUserData, cResFindLoc, Globals.ResultsFindLocation.X & "." & Globals.ResultsFindLocation.Y, 0)
            End With
            With frmScrapBook
                SetNamedColumn(dtUserData, cScrapZoom, .rtfScraps.ZoomFactor, 0)
                SetNamedColumn(dtUserData, cScrapFindLoc, Globals.ScrapBookFindLocation.X & "." & Globals.ScrapBookFindLocation.Y, 0)
                SetNamedColumn(dtUserData, cCurBook, Globals.CurrentBook, 0)
                SetNamedColumn(dtUserData, cCurPage, Globals.CurrentPage, 0)
            End With
            ' frmQuickList
            With frmQuickList
                SetNamedColumn(dtUserData, cQLMgrCatIdx, .tscCategories.SelectedIndex, 0)
            End With
            ' frmSearchGroup
            With frmSearchGroup
                SetNamedColumn(dtUserData, cOwnerIdxGE, .tscOwner.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cCategoriesIdxGE, .tscCategories.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cGroupsIdxGE, .tscGroups.SelectedIndex, 0)
                SetNamedColumn(dtUserData, cTargetIdxGE, .cboTarget.SelectedIndex, 0)
            End With
            ' Search Forms
            If Globals.SearchModeMain = Globals.SearchModes.SM_FORM Then
                ' Only in SM_FORM mode is the form name written; otherwise this column stays null
                ' in the new row.
                SetNamedColumn(dtUserData, cSearchForm, Globals.CurrentSearchForm.Name, 0)
            End If

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' The column list must contain every name that SaveUserMiscValues writes, and the columns are
    ''' created in this order. Returns Nothing if creating the table fails.
    ''' </summary>
    Private Function MakeUserMiscValuesTable() As System.Data.DataTable
        Try

            ' The String array is passed as the ParamArray itself, so each element becomes one
            ' column.
            Return MakeDataTable(cUserData, New String() {cFormMode, cSearchModeMain, cSearchModeMini, cDefaultBrowser, cResultsDest, _
                                                         cQuickListIdxS, _
                                                         cSidelistIdx, cSearchForIdxS, cSearchMaticIdx, cProvidersVal, cSearchesIdx, _
                                                         cTopLine, cSelStart, cResultView, cZoomFactor, cSideListVis, _
                                                         cSideListWidth, cSearchHybridIdx, cHybridMetaIdx, cHybridCatIdx, cHybridLimitVal, cHybridWebIdx, _
                                                         cAgeIdxS, cAllWordsIdxS, cAnyWordsIdxS, cContentIdxS, cDomainIdxS, _
                                                         cExactPhraseIdxS, cFormatIdxS, cLanguageIdxS, cLinksToIdxS, cLocationIdxS, _
                                                         cNotWordsIdxS, cRegionIdxS, _
                                                         cQuickListIdxT, cSearchForIdxT, cProvidersCoverVis, cCategoriesIdx, cGroupsIdx, _
                                                         cAgeIdxT, cAllWordsIdxT, cAnyWordsIdxT, cContentIdxT, cDomainIdxT, _
                                                         cExactPhraseIdxT, cFormatIdxT, cLanguageIdxT, cLinksToIdxT, cLocationIdxT, _
                                                         cNotWordsIdxT, cRegionIdxT, _
                                                         cFindTargetIdx, cResFindLoc, cScrapZoom, cScrapFindLoc, cCurBook, cCurPage, cQLMgrCatIdx, _
                                                         cOwnerIdxGE, cCategoriesIdxGE, cGroupsIdxGE, cTargetIdxGE, cSearchForm})

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

#End Region

#Region "SearchButtons"

    ''' <summary>
    ''' Builds a new DataSet, fills it from tsbUser1's Tag, and overwrites SButtons.XML in sAppPath.
    ''' sAppPath is joined directly to the file name.
    ''' </summary>
    Public Sub SaveSearchButtons()
        Dim dsButtons As System.Data.DataSet = MakeSearchButtonDataSet()
        Dim dtButtons As System.Data.DataTable = dsButtons.Tables("SearchButtons")

        Try

            ' For now there will only be one user defined button.
            SaveSearchButton(DirectCast(frmMiniFind.tsbUser1.Tag, SearchButton), dsButtons, dtButtons)
            ' If SaveSearchButton failed, for example because the Tag was Nothing, the file is
            ' still written, with an empty SearchButtons table.
            dsButtons.WriteXml(sAppPath & "SButtons.XML")

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Writes one button row and then all of its item tables into the same DataSet.
    ''' </summary>
    Private Sub SaveSearchButton(ByVal SearchButton As SearchButton, _
                                 ByVal dsButtons As System.Data.DataSet, ByRef dtButtons As System.Data.DataTable)
        Try

            With SearchButton
                ' The values are added by position, so their order must match the columns made in
                ' MakeSearchButtonDataSet: name, Text, Tooltip, Primary.
                dtButtons.Rows.Add(New Object() {.Name, .Text, .Tooltip, .Primary})
                SaveSearchButtonItems(.Items, .Name, dsButtons)
            End With

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Recursive. Each collection gets its own table named "Items-" plus the owner chain, so button
    ''' tsbUser1 with folder News, which holds folder Local, produces Items-tsbUser1,
    ''' Items-tsbUser1-News and Items-tsbUser1-News-Local.
    ''' </summary>
    Private Sub SaveSearchButtonItems(ByVal SearchButtonItems As Collection, ByVal OwnerName As String, _
                                      ByVal dsOwner As System.Data.DataSet)
        Dim dtItems As System.Data.DataTable

        Try

            dtItems = MakeDataTable("Items-" & OwnerName, _
                                    New String() {"ItemType", "SearchName", "Text", "Tooltip"})
            ' The table is added before its rows are written, so an empty collection still
            ' produces an empty table. If two sibling folders share a Text, this Add throws for
            ' the second one and that folder's items are not saved.
            dsOwner.Tables.Add(dtItems)

            For Each SBI As SearchButtonItem In SearchButtonItems
                SaveSearchButtonItem(SBI, dtItems)
                If SBI.ItemType = SearchButtonItem.ItemTypes.IT_FOLDER Then
                    ' A folder's row goes into its parent's table first, and then its children go
                    ' into a new table whose name ends with the folder's Text.
                    SaveSearchButtonItems(SBI.Items, OwnerName & "-" & SBI.Text, dsOwner)
                End If
            Next SBI

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub SaveSearchButtonItem(ByVal SearchButtonItem As SearchButtonItem, _
                                     ByRef dtItems As System.Data.DataTable)
        Try

            With SearchButtonItem
                ' Val stores the item type as its enum number; LoadSearchButtonItem turns it back
                ' into the enum with CType.
                dtItems.Rows.Add(New Object() {Val(.ItemType), .SearchName, .Text, .Tooltip})
            End With

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Restores the saved buttons onto the matching drop-down buttons in frmMiniFind's tsUser
    ''' strip, then makes sure tsbUser1 has a SearchButton in its Tag. SaveSearchButtons reads that
    ''' Tag.
    ''' </summary>
    Public Sub LoadSearchButtons()
        Dim dsButtons As New System.Data.DataSet
        Dim dtButtons As System.Data.DataTable
        Dim drButton As System.Data.DataRow
        Dim SBtn As SearchButton
        Dim SBtnDD As System.Windows.Forms.ToolStripDropDownButton

        Try

            ' Dir$ returns an empty string when no file matches, so a missing SButtons.XML skips
            ' loading and leaves only the default set below.
            If Dir$(sAppPath & "SButtons.XML") <> vbNullString Then
                dsButtons.ReadXml(sAppPath & "SButtons.XML")
                dtButtons = dsButtons.Tables("SearchButtons")
                If dtButtons IsNot Nothing Then
                    For Each drButton In dtButtons.Rows
                        SBtn = New SearchButton(ColValue(drButton, cName))
                        ' The items indexer looks up by the Name column. A row with no matching
                        ' item returns Nothing and is skipped; a match that is not a drop-down
                        ' button makes DirectCast throw, which ends the loop.
                        SBtnDD = DirectCast(SelvaDor.frmMiniFind.tsUser.Items(SBtn.Name), System.Windows.Forms.ToolStripDropDownButton)
                        If SBtnDD IsNot Nothing Then
                            With SBtn
                                ' ColValue returns Nothing for a missing column or a null cell.
                                .Primary = ColValue(drButton, "Primary")
                                .Text = ColValue(drButton, "Text")
                                .Tooltip = ColValue(drButton, "Tooltip")
                            End With
                            ' Items are filled before the button is passed to the two Globals
                            ' calls, and only then is it stored in the control's Tag.
                            LoadSearchButtonItems(SBtn.Items, SBtn.Name, dsButtons)
                            Globals.SetSearchButtonAppearance(SBtn, SBtnDD)
                            Globals.MakeSearchButtonItems(SBtn, SBtnDD)
                            SBtnDD.Tag = SBtn
                        End If
                    Next drButton
                End If
            End If

            With frmMiniFind
                ' Runs whether or not the file existed, so tsbUser1 gets an empty SearchButton
                ' named after itself when nothing was loaded for it.
                If .tsbUser1.Tag Is Nothing Then
                    .tsbUser1.Tag = New SearchButton("tsbUser1", .tsbUser1.Text)
                End If
            End With

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same "Items-" plus owner-chain table names as SaveSearchButtonItems. A missing
    ''' table means the collection gets no items, and nothing is logged.
    ''' </summary>
    Private Sub LoadSearchButtonItems(ByRef SearchButtonItems As Collection, ByVal OwnerName As String, _
                                      ByVal dsOwner As System.Data.DataSet)
        Dim dtItems As System.Data.DataTable = dsOwner.Tables("Items-" & OwnerName)
        Dim drItem As System.Data.DataRow
        Dim SBI As SearchButtonItem

        Try

            If dtItems IsNot Nothing Then
                For Each drItem In dtItems.Rows
                    SBI = LoadSearchButtonItem(drItem)
                    ' An item whose row could not be built comes back as Nothing and is skipped,
                    ' so the other rows still load.
                    If SBI IsNot Nothing Then
                        SearchButtonItems.Add(SBI)
                        If SBI.ItemType = SearchButtonItem.ItemTypes.IT_FOLDER Then
                            ' The recursion follows the folder's Text, so a folder only gets its
                            ' children back if its Text matches the one used when saving.
                            LoadSearchButtonItems(SBI.Items, OwnerName & "-" & SBI.Text, dsOwner)
                        End If
                    End If
                Next drItem
            End If

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Builds one item from a row. On any exception it logs the error and returns Nothing.
    ''' </summary>
    Private Function LoadSearchButtonItem(ByVal drItem As System.Data.DataRow) As SearchButtonItem
        Dim SBI As SearchButtonItem
        Try

            ' Val of a missing or non-numeric ItemType gives 0, so such a row gets the enum member
            ' whose value is 0.
            SBI = New SearchButtonItem(CType(Val(ColValue(drItem, "ItemType")), SearchButtonItem.ItemTypes), _
                                       ColValue(drItem, "SearchName"), _
                                       ColValue(drItem, "Text"), ColValue(drItem, "Tooltip"))
            Return SBI

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' The DataSet is named SearchButtons, as is its single table; SaveSearchButton depends on this
    ''' column order.
    ''' </summary>
    Private Function MakeSearchButtonDataSet() As System.Data.DataSet
        Dim dsButtons As New System.Data.DataSet("SearchButtons")

        Try

            dsButtons.Tables.Add(MakeDataTable("SearchButtons", _
                                               New String() {cName, "Text", "Tooltip", "Primary"}))
            Return dsButtons

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

#End Region

#Region "Tables"

    ''' <summary>
    ''' Adds six one-column word tables, each with column "W", and a two-column Filters table. If a
    ''' table with the same name already exists, Tables.Add throws and the remaining tables are not
    ''' added.
    ''' </summary>
    Private Sub MakeUserAdvancedTables(ByRef dsConfig As System.Data.DataSet)

        Try

            dsConfig.Tables.Add(MakeWordsTable("AnyWords"))
            dsConfig.Tables.Add(MakeWordsTable("AllWords"))
            dsConfig.Tables.Add(MakeWordsTable("ExactPhrase"))
            dsConfig.Tables.Add(MakeWordsTable("NotWords"))
            dsConfig.Tables.Add(MakeWordsTable("Domain"))
            dsConfig.Tables.Add(MakeWordsTable("LinksTo"))
            dsConfig.Tables.Add(MakeDataTable("Filters", New String() {"cbo", "Index"}))

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the Vers column of the first row of the Version table. Returns Nothing when the
    ''' table is missing, has no rows, or the read fails.
    ''' </summary>
    Public Function GetDataVersion(ByVal dsData As System.Data.DataSet) As String
        Dim dtVersion As System.Data.DataTable

        Try

            dtVersion = dsData.Tables("Version")
            If dtVersion IsNot Nothing AndAlso dtVersion.Rows.Count > 0 Then
                Return ColValue(dtVersion.Rows(0), "Vers")
            End If

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Two columns: Item and the column named by cValue.
    ''' </summary>
    Public Function MakeCustomSearchTable(ByVal TableName As String) As System.Data.DataTable

        Try

            Return MakeDataTable(TableName, New String() {"Item", cValue})

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Single-column table in the layout that AddValueRows fills, one word per row.
    ''' </summary>
    Private Function MakeWordsTable(ByVal TableName As String) As System.Data.DataTable

        Try

            Return MakeDataTable(TableName, New String() {"W"})

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Like MakeWordsTable, but the one column is named "V".
    ''' </summary>
    Private Function MakeValueTable(ByVal TableName As String) As System.Data.DataTable

        Try

            Return MakeDataTable(TableName, New String() {"V"})

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Columns added by name alone are string columns. An empty ParamArray gives UBound -1, so the
    ''' loop does not run and the table has no columns.
    ''' </summary>
    Private Function MakeDataTable(ByVal Name As String, ByVal ParamArray Columns() As String) As System.Data.DataTable
        Dim dtData As System.Data.DataTable
        ' Short limits the loop counter to 32767, so more columns than that would overflow.
        Dim i As Short

        Try

            dtData = New System.Data.DataTable(Name)
            For i = 0 To UBound(Columns)
                dtData.Columns.Add(Columns(i))
            Next
            Return dtData

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Each value becomes its own row, stored in the first column: values "a" and "b" give two
    ''' rows. The table needs at least one column, and any other columns stay null.
    ''' </summary>
    Private Sub AddValueRows(ByRef Table As System.Data.DataTable, ByVal ParamArray Values() As String)
        Dim i As Short

        Try

            For i = 0 To UBound(Values)
                Table.Rows.Add(New Object() {Values(i)})
            Next

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the cell as a string, or DefaultValue (Nothing unless given) when the column is
    ''' absent or the cell is DBNull. An exception, such as a Nothing row, returns Nothing rather
    ''' than DefaultValue.
    ''' </summary>
    Public Function ColValue(ByVal DataRow As System.Data.DataRow, ByVal ColumnName As String, Optional _
                             ByVal DefaultValue As String = Nothing) As String
        Try

            If DataRow.Table.Columns.Contains(ColumnName) Then
                If Not DataRow.IsNull(ColumnName) Then
                    Return CStr(DataRow(ColumnName))
                Else
                    Return DefaultValue ' Null value found in DB
                End If
            Else
                Return DefaultValue
            End If

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Same rules as the DataRow overload, for rows reached through a DataView. DBNull is detected
    ''' by checking the value's type, and the cell is read a second time for the conversion.
    ''' </summary>
    Public Function ColValue(ByVal DataRow As System.Data.DataRowView, ByVal ColumnName As String, Optional _
                             ByVal DefaultValue As String = Nothing) As String
        Dim Obj As Object
        Try

            If DataRow.DataView.Table.Columns.Contains(ColumnName) Then
                Obj = DataRow(ColumnName)
                If Not TypeOf Obj Is DBNull Then
                    Return CStr(DataRow(ColumnName))
                Else
                    Return DefaultValue ' Null value found in DB
                End If
            Else
                Return DefaultValue
            End If

        Catch Ex As Exception
            Globals.LogError(Ex, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

#End Region

#End Region

End Module
