' Lets the user pick a stored meta-search and rank a target URL across that search's providers,
' then display, print or export the result. Search files are XML documents with a "Links" table.
' They are listed from the cache directory into cboSearchHistory, or from the folder chosen in
' tvwFolders into lvwSearches. Choosing one loads it into SelectedSearchEntry, which Go passes
' with the trimmed URL to FindRanks. ShowRanks appends the result to txtRanks and keeps it in
' CurrentRanks for export. Printing and preview load PrintText and PrintSource, which the
' PrintDocument handlers then consume page by page.
Imports System.IO

Partial Public Class frmSiteRank
    ''' <summary>
    ''' Shared by both selection handlers, Go, export and the details panel. It is cleared before
    ''' each read so no field from the previously chosen file survives.
    ''' </summary>
    Private SelectedSearchEntry As New SearchCacheEntry
    ''' <summary>
    ''' Stays Nothing until Go first reaches ShowRanks, and export refuses to run while it is
    ''' Nothing. Clearing the rankings text does not reset it, so export still offers the last
    ''' ranks.
    ''' </summary>
    Private CurrentRanks As Collection = Nothing

    ''' <summary>
    ''' Fills the history combo with file names, extension kept, of cache XML files that hold a
    ''' "Links" table. An exception from any file ends the loop, keeps the names already added, and
    ''' is logged.
    ''' </summary>
    Public Sub ShowCachedMetaSearches()
        Dim inDir As DirectoryInfo
        Dim xmlDS As New DataSet
        Dim Files() As FileInfo, f As FileInfo

        Try
            Me.cboSearchHistory.Items.Clear()
            inDir = New DirectoryInfo(sCachePath)
            Files = inDir.GetFiles("*.xml")
            For Each f In Files
                ' One DataSet is reused for every file, so its tables are dropped first and the
                ' "Links" check sees only the current file's tables.
                xmlDS.Tables.Clear()
                xmlDS.ReadXml(f.FullName)
                If xmlDS.Tables.Contains("Links") Then
                    cboSearchHistory.Items.Add(f.Name)
                End If
            Next
            xmlDS.Dispose()
            ' Setting the index raises cboSearchHistory_SelectedIndexChanged, which loads and
            ' shows the first listed search.
            If cboSearchHistory.Items.Count > 0 Then cboSearchHistory.SelectedIndex = 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the qualifying XML files of the selected folder. Each item shows the name without
    ''' extension, keeps the full path in Tag for lvwSearches_SelectedIndexChanged, and shows the
    ''' first Common row's Value as a sub-item.
    ''' </summary>
    Public Sub ShowSavedMetaSearches()
        Dim inDir As DirectoryInfo
        Dim xmlDS As New DataSet, dtCommon As DataTable, f As FileInfo
        Dim Files() As FileInfo
        Dim lviSearch As ListViewItem
        Dim iCol As Int16 = 1

        Try
            Me.lvwSearches.Items.Clear()
            ' The selected node's Tag must hold a directory path. With no node selected this
            ' throws, and the exception is logged with the list left empty.
            inDir = New DirectoryInfo(CType(Me.tvwFolders.SelectedNode.Tag, String))
            Files = inDir.GetFiles("*.xml")
            For Each f In Files
                xmlDS.Tables.Clear()
                xmlDS.ReadXml(f.FullName)
                If xmlDS.Tables.Contains("Links") Then
                    dtCommon = xmlDS.Tables("Common")
                    lviSearch = New ListViewItem(FileNameOnly(f.Name, FileNameExt.EXT_DROP))
                    lviSearch.Tag = f.FullName
                    ' A file with "Links" but no "Common" table, or an empty one, throws here and
                    ' ends the listing at that file.
                    lviSearch.SubItems.Add(ColValue(dtCommon.Rows(0), "Value", Nothing))
                    Me.lvwSearches.Items.Add(lviSearch)
                End If
            Next
            ' Selecting the first item raises lvwSearches_SelectedIndexChanged, so a search is
            ' loaded without a click.
            If Me.lvwSearches.Items.Count > 0 Then Me.lvwSearches.Items(0).Selected = True
            xmlDS.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#Region " Layout Stuff "
    ''' <summary>
    ''' Lays out controls with fixed pixel offsets, and the right-hand panels sit 386 px from the
    ''' right edge. At width 800 the folders panel is 402 wide and pnlSearches starts at 414. At
    ''' height 700 the rankings panel is 208 tall and txtRanks 180.
    ''' </summary>
    Private Sub frmSiteRank_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            Me.pnlSearchHistory.Width = Me.Width - 20
            Me.cboSearchHistory.Width = Me.pnlSearchHistory.Width - 118
            Me.pnlFolders.Width = Me.Width - 398
            Me.tvwFolders.Width = Me.pnlFolders.Width - 10
            Me.pnlSearches.Left = Me.Width - 386
            Me.pnlSearch.Left = Me.Width - 386
            Me.pnlURL.Width = Me.Width - 20
            Me.cboURL.Width = Me.pnlURL.Width - 116
            Me.pnlRankings.Size = New Size(Me.Width - 20, Me.Height - 492)
            Me.txtRanks.Size = New Size(Me.pnlRankings.Width - 8, Me.pnlRankings.Height - 28)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region " Menu Stuff "
    Private Sub tsmExportRankings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExportRankings.Click
        Try
            If CurrentRanks Is Nothing Then
                MsgBox("No Ranks have been compiled yet - please select a Search and use the Go button to compile Ranks.")
            Else
                ' Hands the last compiled ranks, the search description, its target and the
                ' trimmed URL to the export dialog.
                With frmExportRanks
                    .CurrentRanks = CurrentRanks
                    .Search = SelectedSearchEntry.ToString
                    .Target = SelectedSearchEntry.SearchTarget()
                    .URL = Trim(cboURL.Text)
                    If FormMode = FormModes.FM_MINI Then .TopMost = bMiniTopmost
                    .ShowDialog()
                    ' Reset after the dialog closes, so the mini-mode topmost setting does not
                    ' stay on the export form the next time it is shown.
                    .TopMost = False
                End With
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintRankings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintRankings.Click
        Try
            PrintDoc(Me.txtRanks.Text)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintPreviewRankings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintPreviewRankings.Click
        Try
            PrintPreviewDoc(Me.txtRanks.Text)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPageSetup.Click
        Try
            psdPrint.ShowDialog()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmExitSiteRanker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExitSiteRanker.Click
        Try
            ' The caller sees Cancel. Hide keeps this instance and its lists for the next time it
            ' is shown.
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tamCopyRankings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tamCopyRankings.Click
        Try
            Clipboard.SetText(Me.txtRanks.Text)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmClearRankings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClearRankings.Click
        Try
            ' Clears only the display. CurrentRanks keeps the last result for export.
            Me.txtRanks.Text = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region " Context Menu Stuff "
    Private Sub tsmRemoveTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemoveTarget.Click
        ' SelectedIndex is -1 when nothing is selected, and then nothing is removed.
        Dim sIndex As Int16 = CShort(Me.cboURL.SelectedIndex)
        Try
            If sIndex > -1 Then
                Me.cboURL.Items.RemoveAt(sIndex)
                If Me.cboURL.Items.Count > 0 Then
                    ' Keeps the selection at the same position, or steps back when the last item
                    ' was removed. For example, with three items, removing index 2 leaves two, and
                    ' 2 is not less than 2, so index 1 is selected.
                    If sIndex < Me.cboURL.Items.Count Then
                        Me.cboURL.SelectedIndex = sIndex
                    Else
                        Me.cboURL.SelectedIndex = sIndex - 1
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmClearTargets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClearTargets.Click
        Try
            If MsgBox("Clear all URLs?", MsgBoxStyle.YesNo, "Confirm URL List Reset") = MsgBoxResult.Yes Then
                Me.cboURL.Items.Clear()
                Me.cboURL.Text = Nothing
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmEditTargets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEditTargets.Click
        Dim myiA As Int16
        Try
            If Me.cboURL.Items.Count = 0 Then
                MsgBox("There are no URLs to edit")
            Else
                ' The URLs are copied into the shared edit form and written back only when it
                ' returns OK. A selected index of -1 carries through as no selection.
                With frmEditEntries
                    .Text = "Edit SiteRank URLs List"
                    .lstEntries.Items.Clear()
                    For myiA = 0 To Me.cboURL.Items.Count - 1
                        .lstEntries.Items.Add(Me.cboURL.Items(myiA))
                    Next
                    .lstEntries.SelectedIndex = Me.cboURL.SelectedIndex
                    If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Me.cboURL.Items.Clear()
                        For myiA = 0 To .lstEntries.Items.Count - 1
                            Me.cboURL.Items.Add(.lstEntries.Items(myiA))
                        Next
                        Me.cboURL.SelectedIndex = .lstEntries.SelectedIndex
                    End If
                End With
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region " Folder and Search / Search History / Buttons Stuff "
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Handling Click as well lets the user reload the item that is already selected, which
    ''' SelectedIndexChanged alone would not report.
    ''' </summary>
    Private Sub cboSearchHistory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSearchHistory.SelectedIndexChanged, cboSearchHistory.Click
        Try
            If Me.cboSearchHistory.SelectedItem IsNot Nothing Then
                SelectedSearchEntry.Clear()
                ' The item holds only the file name and is joined straight onto sCachePath, so
                ' that path must end with a directory separator.
                ReadSearchEntry(sCachePath & Me.cboSearchHistory.SelectedItem, SelectedSearchEntry)
                Me.lblRankingsHeader.Text = " Rankings for: " & Me.SelectedSearchEntry.ToString
                ShowSelectedSearchDetails()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tvwFolders_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwFolders.AfterSelect
        Try
            ' Load Search list for folder
            ShowSavedMetaSearches()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub lvwSearches_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSearches.SelectedIndexChanged, lvwSearches.Click
        Try
            If Me.lvwSearches.SelectedItems.Count > 0 Then
                SelectedSearchEntry.Clear()
                ' Tag holds the full path stored by ShowSavedMetaSearches.
                ReadSearchEntry(Me.lvwSearches.SelectedItems(0).Tag, SelectedSearchEntry)
                Me.lblRankingsHeader.Text = " Rankings for: " & Me.SelectedSearchEntry.ToString
                ShowSelectedSearchDetails()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub ShowSelectedSearchDetails()
        Try
            With SelectedSearchEntry
                ' Mode 0 shows the simple panel, including the target; mode 1 shows the advanced
                ' panel. Any other value leaves the previous labels and panel in view.
                Select Case .SearchMode
                    Case 0  ' Simple
                        Me.lblSearchType.Text = "Simple"
                        Me.lblTarget.Text = .Target
                        Me.lblSimpleGroup.Text = .ProviderGroup
                        Me.lblSimpleDesc.Text = .Desc
                        Me.pnlSimple.BringToFront()
                    Case 1  ' Advanced
                        Me.lblSearchType.Text = "Advanced"
                        Me.lblAdvancedGroup.Text = .ProviderGroup
                        Me.lblAdvancedDesc.Text = .Desc
                        Me.pnlAdvanced.BringToFront()
                End Select
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region " Target and Go and Rankings Display Stuff "
    Private Sub cboURL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboURL.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter in the URL box runs Go unless the scrapbook's rich text box has focus.
                    ' Marking the key handled and suppressed keeps the combo box from processing
                    ' it further.
                    If Not frmScrapBook.rtfScraps.Focused Then
                        e.Handled = True
                        e.SuppressKeyPress = True
                        Go()
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        Try
            Go()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub Go()
        Dim s As String, b As Boolean
        Try
            s = Trim(Me.cboURL.Text)
            ' In VB, comparing a string to Nothing equals comparing it to "", so an empty or
            ' whitespace-only entry gets the prompt.
            If s = Nothing Then
                MsgBox("Please enter a URL to be ranked in the Search Results")
            Else
                b = InCbo(cboURL, s)
                ' A new URL is added to the list only when InCbo reports it absent, and Go still
                ' ranks it either way.
                If Not b Then Me.cboURL.Items.Add(s)
                ShowRanks(FindRanks(SelectedSearchEntry, s), s)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Appends rather than replaces, so each Go adds a block under its header until the text is
    ''' cleared.
    ''' </summary>
    Private Sub ShowRanks(ByVal Ranks As Collection, ByVal URL As String)
        Dim oItem As ProviderUrlRank, i16Indent As Int16 = 0, i16RankIdx As Int16
        Try
            ' record the current ranks for later use e.g. Export
            CurrentRanks = Ranks

            Me.txtRanks.Text &= vbNewLine & Me.lblRankingsHeader.Text & vbNewLine
            Me.txtRanks.Text &= "  Target URL: " & URL & vbNewLine & vbNewLine
            ' get the longest provider name
            For Each oItem In Ranks
                ' The first pass finds the longest provider name to pad every name to one column.
                ' With "Bing" (4) and "Yahoo" (5) the indent is 5, "Bing" gets 5 spaces and
                ' "Yahoo" 4, so ranks start at column 9.
                i16Indent = CType(Max(i16Indent, Len(oItem.Provider)), Int16)
            Next
            For Each oItem In Ranks
                Me.txtRanks.Text &= oItem.Provider & Space(i16Indent + 4 - Len(oItem.Provider))
                If oItem.Ranks.Count = 0 Then
                    Me.txtRanks.Text &= "(Not Found)"
                Else
                    ' The rank collection is 1-based and its ranks are joined with ", ", for
                    ' example "3, 17".
                    For i16RankIdx = 1 To oItem.Ranks.Count
                        If i16RankIdx > 1 Then Me.txtRanks.Text &= ", "
                        Me.txtRanks.Text &= oItem.Ranks(i16RankIdx)
                    Next
                End If
                Me.txtRanks.Text &= vbNewLine
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region " Print Stuff "
    ''' <summary>
    ''' PrintText is consumed page by page, and PrintSource keeps the whole text for the start of
    ''' each run.
    ''' </summary>
    Private PrintText As String
    Private PrintSource As String

    Private PrintFont As New Font("Arial", 10)

    Private rtfPrint As New RichTextBox

    Private Sub PrintDoc(ByVal Text As String)
        Try
            PrintText = Text
            PrintSource = Text
            dlgPrint.Document = pdPrint
            ' A print controller left by an earlier preview would draw the pages there (Mono)
            pdPrint.PrintController = New PrintControllerWithStatusDialog(New System.Drawing.Printing.StandardPrintController)
            ' The document prints only if the user confirms the print dialog.
            If dlgPrint.ShowDialog = Windows.Forms.DialogResult.OK Then
                pdPrint.Print()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub PrintPreviewDoc(ByVal Text As String)
        Try
            PrintText = Text
            PrintSource = Text
            ' A print controller left by an earlier print would send the preview to the printer (Mono)
            pdPrint.PrintController = New System.Drawing.Printing.PreviewPrintController
            With dlgPrintPreview
                .Document = pdPrint
                ' The preview window opens at a fixed 800 by 800 size each time.
                .Height = 800
                .Width = 800
                .ShowDialog()
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' Restore the full text at the start of each print job
    Private Sub pdPrint_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdPrint.BeginPrint
        ' Before PrintDoc or PrintPreviewDoc has run, PrintSource is Nothing and PrintText is left
        ' as it is.
        If PrintSource IsNot Nothing Then PrintText = PrintSource
    End Sub

    ''' <summary>
    ''' Prints one page per call and consumes PrintText as it goes, so it is reloaded from the
    ''' whole text at the start of every run.
    ''' </summary>
    Private Sub pdPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdPrint.PrintPage
        Dim iCharsOnPage As Integer, iLinesOnPage As Integer
        Dim sPage As String
        Dim sf As New StringFormat
        Dim rf As RectangleF, sz As SizeF

        Try
            ' Text is drawn into the full margin area, while measuring uses a box one line
            ' shorter.
            rf = New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, _
                e.MarginBounds.Width, e.MarginBounds.Height)

            ' Leaving one line height out of the measured area keeps the last counted line clear
            ' of the bottom margin. With a 900-unit margin height and a 16-unit line, the text is
            ' measured in 884.
            sz = New SizeF(e.MarginBounds.Width, e.MarginBounds.Height - _
                PrintFont.GetHeight(e.Graphics))

            ' Break lines at word boundaries.
            sf.Trimming = StringTrimming.Word

            ' Measure the string.
            e.Graphics.MeasureString(PrintText, PrintFont, sz, sf, _
                iCharsOnPage, iLinesOnPage)

            ' Draw the page.
            sPage = PrintText.Substring(0, iCharsOnPage)
            e.Graphics.DrawString(sPage, PrintFont, Brushes.Black, rf, sf)

            ' Remove the printed part from PrintText.
            ' Watch out in last page.
            If iCharsOnPage < PrintText.Length Then
                ' The next page starts at the first character not drawn. With 5000 characters and
                ' 2100 fitting, the next page receives 2900. Empty text measures 0 characters, so
                ' one blank page is printed and printing stops.
                PrintText = PrintText.Substring(iCharsOnPage)
                e.HasMorePages = True
            Else
                e.HasMorePages = False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region
End Class
