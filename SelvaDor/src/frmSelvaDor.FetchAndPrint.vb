' Part of the main search form that tracks how many provider browsers are still loading, runs a
' full-text fetch over selected results, strips that fetched text off again, stops a running
' search, and handles print, preview, export, open and save commands. GetExtendedText turns each
' selected result into a provider keyed by its URL in Globals.TextFetchGroup. It saves the
' previous group in GroupBeforeFetch and swaps both CurrentGroupMain and Globals.CurrentGroup to
' the fetch group. It then queues up to BrowserLimit entries in PendingGroup and starts tmrGroup.
' EndTextFetch puts GroupBeforeFetch back, so it relies on GetExtendedText having run first.
' Restoring a saved search's group tries the quick-list combo and the side-list tree in an order
' set by which of them is visible.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Xml
Imports System.Xml.XPath
Imports Infralution.Licensing
Imports ParseLib
Imports UrlLib

Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts entries of Globals.ActiveGroup whose browser BrowserBusy reports as loading. If the
    ''' loop throws, the error is logged and the function falls off its end, returning the Int16
    ''' default of 0.
    ''' </summary>
    Private Function BusyCount() As Int16
        Try
            Dim ProvidersBusy As Int16 = 0
            For Each pge As ProviderGroupEntry In Globals.ActiveGroup.Providers
                If BrowserBusy(pge) Then
                    ProvidersBusy += 1
                End If
            Next
            Return ProvidersBusy
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Function

    Private Function BrowserBusy(ByVal pgeActive As ProviderGroupEntry) As Boolean
        Try
            ' An entry is busy in any state other than Complete or Uninitialized, which means
            ' Loading, Loaded or Interactive.
            Return (pgeActive.Browser.ReadyState <> WebBrowserReadyState.Complete And pgeActive.Browser.ReadyState <> WebBrowserReadyState.Uninitialized)
        Catch ex As Exception
            ' A missing browser or any failure reading its state counts as busy, so such an entry
            ' is never treated as finished.
            Return True
        End Try
    End Function

    Private Sub GetExtendedText()
        Dim iIndex As Short
        Dim pge As ProviderGroupEntry
        Dim pgeNew As ProviderGroupEntry
        Dim pNew As Provider
        Dim res As Result
        Dim iConcurrentLimit As Short

        Try
            ' The fetch only applies to the results list; nothing happens while a web page tab is
            ' showing.
            If Not BrowserShowing() Then
                lblSearching.Text = "Fetching..."
                pnlProgress.Visible = True
                pnlProgress.BringToFront()
                pnlProgress.Refresh()

                GetCurrentResults()

                ' With no selection, the single CurrentResult is used, so the fetch always has at
                ' least one result.
                If CurrentResults.Count = 0 Then
                    GetCurrentResult()
                    CurrentResults.Add(CurrentResult)
                End If
                tspViewMode.Enabled = False
                ' The fetch provider collection and group are emptied and Completed is reset
                ' before rebuilding, so entries from an earlier fetch do not carry over.
                Globals.TextFetchProviders.Clear()
                Globals.TextFetchGroup.Providers.Clear()
                Globals.TextFetchGroup.Completed = 0
                For Each res In CurrentResults
                    ' Each result becomes its own provider whose name and URL are both the result
                    ' URL. The matching group entry uses the same URL, so FindProvider-style name
                    ' lookups line up.
                    pNew = New Provider(res.URL, "", False, False, res.URL)
                    InitProvider(pNew, res.URL)
                    Globals.TextFetchProviders.Add(pNew, pNew.Name)
                    pge = New ProviderGroupEntry(res.URL, res.URL)
                    Globals.TextFetchGroup.Providers.Add(pge)
                    ' Initial is rewritten on every pass, so it ends as the number of entries. For
                    ' example, three selected results give Initial = 3.
                    Globals.TextFetchGroup.Initial = CShort(Globals.TextFetchGroup.Providers.Count)
                Next
                ' The search's own group is kept for EndTextFetch to put back.
                If Not CurrentGroupMain Is Globals.TextFetchGroup Then GroupBeforeFetch = CurrentGroupMain
                CurrentGroupMain = Globals.TextFetchGroup
                Globals.CurrentGroup = Globals.TextFetchGroup
                ' Only the first min(count, BrowserLimit) entries are queued. For example, 7
                ' results with a limit of 4 queue entries 1 to 4, and the rest are not added to
                ' PendingGroup here. The loop starts at 1 because the collection is indexed from
                ' 1.
                iConcurrentLimit = Globals.Min(CurrentGroupMain.Providers.Count, Globals.BrowserLimit)
                For iIndex = 1 To iConcurrentLimit
                    pge = CurrentGroupMain.Providers.Item(iIndex)
                    ' The pending entry is a new object carrying only the name and URL, keyed by
                    ' provider name, which here is the URL.
                    pgeNew = New ProviderGroupEntry(pge.ProviderName, pge.URL)
                    Globals.PendingGroup.Providers.Add(pgeNew, pgeNew.ProviderName)
                Next iIndex

                ' Start the web launch timer
                tmrGroup.Interval = Globals.WebLaunchDelay
                ' Nothing is launched directly. Launching waits for tmrGroup to tick after
                ' WebLaunchDelay milliseconds.
                tmrGroup.Start()
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the group saved by GetExtendedText. The view-mode strip is re-enabled only if that
    ''' group is a meta group according to GroupIsMeta.
    ''' </summary>
    Public Sub EndTextFetch()
        Try
            ' Tabs rebuilt after the fetch (resize, side list) come from the search's own group again.
            CurrentGroupMain = GroupBeforeFetch
            Globals.CurrentGroup = GroupBeforeFetch
            tspViewMode.Enabled = Globals.GroupIsMeta(GroupBeforeFetch)
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub ClearExtendedText()
        Try
            ' Like the fetch, clearing only acts on the results list and falls back to
            ' CurrentResult when nothing is selected.
            If Not BrowserShowing() Then
                GetCurrentResults()
                If CurrentResults.Count = 0 Then
                    GetCurrentResult()
                    CurrentResults.Add(CurrentResult)
                End If

                Dim drv As DataRowView
                For Each res As Result In CurrentResults
                    drv = Data.FindLink(res.URL)
                    If drv IsNot Nothing Then
                        ' Rows with a DBNull or empty Desc are skipped, so Len and CStr are only
                        ' applied to real text.
                        If Not TypeOf drv("Desc") Is DBNull AndAlso Len(drv("Desc")) > 0 Then
                            Dim sDesc, sSnippet As String
                            Dim iPos As Integer
                            sDesc = CStr(drv("Desc"))
                            ' Fetched text follows the marker " {FT:} ", and everything before it
                            ' is the original snippet. For example, "Short snippet {FT:} page
                            ' text" becomes "Short snippet", since InStr is 1-based and Left keeps
                            ' iPos - 1 characters. A Desc without the marker is left as is.
                            iPos = InStr(sDesc, " {FT:} ")
                            If iPos <> 0 Then
                                sSnippet = Strings.Left(sDesc, iPos - 1)
                                drv("Desc") = sSnippet
                            End If
                        End If
                    End If
                Next res

                ' After the rows are edited, the display is rebuilt and the search cache entry is
                ' saved, so the trimmed descriptions are what stays.
                ReformatResults("ClearExtendedText", True)

                Data.SaveSearchCacheEntry(Nothing, Nothing, True)
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows both progress panels and sets the tab area to a fixed layout. StopSearch hides
    ''' pnlProgress again but does not touch pnlTabProgress.
    ''' </summary>
    Private Sub ShowSearchActive()
        Try
            pnlProgress.Visible = True
            pnlProgress.BringToFront()
            pnlTabProgress.Visible = True
            pnlTabs.Height = 49
            pnlTabsOuter.Top = 17
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Refills AdvancedParams from the twelve advanced combo boxes, storing each text under a fixed
    ''' key. Clearing first keeps repeated calls from adding the same keys twice.
    ''' </summary>
    Private Sub BuildAdvancedParamCollection()      ' Build advanced parameter collection
        Try
            Globals.AdvancedParams.Clear()
            Globals.AdvancedParams.Add(cboAge.Text, "Age")
            Globals.AdvancedParams.Add(cboAllWords.Text, "AllWords")
            Globals.AdvancedParams.Add(cboAnyWords.Text, "AnyWords")
            Globals.AdvancedParams.Add(cboContent.Text, "Content")
            Globals.AdvancedParams.Add(cboDomain.Text, "Domain")
            Globals.AdvancedParams.Add(cboExactPhrase.Text, "ExactPhrase")
            Globals.AdvancedParams.Add(cboFormat.Text, "Format")
            Globals.AdvancedParams.Add(cboLanguage.Text, "Language")
            Globals.AdvancedParams.Add(cboLinksTo.Text, "LinksTo")
            Globals.AdvancedParams.Add(cboLocation.Text, "Location")
            Globals.AdvancedParams.Add(cboNotWords.Text, "NotWords")
            Globals.AdvancedParams.Add(cboRegion.Text, "Region")
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The timer is stopped and the pending queue cleared first, so no further browsers are
    ''' launched while the search is torn down. Pooled browsers are then stopped and marked
    ''' available.
    ''' </summary>
    Private Sub StopSearch()
        Dim prov As Provider = Nothing
        Try
            tmrGroup.Stop()
            Globals.PendingGroup.Providers.Clear()
            ResetBrowsers()

            pnlProgress.Visible = False

            If Globals.ActiveGroup IsNot Nothing Then
                For Each pge As ProviderGroupEntry In Globals.ActiveGroup.Providers
                    ' The TextFetch flag of CurrentGroupMain decides the handling for every entry.
                    ' In a text fetch each entry owns a browser that is stopped; otherwise the
                    ' named provider's paging and web client are shut down.
                    If CurrentGroupMain.TextFetch Then
                        pge.Browser.Stop()
                    Else
                        prov = FindProvider(pge.ProviderName)
                        If prov IsNot Nothing Then
                            If prov.NextPageTimer IsNot Nothing Then prov.NextPageTimer.Stop()
                            ' Killed is set on the provider, and its WebClient is disposed and set
                            ' to Nothing, so a later StopSearch skips the dispose.
                            prov.Killed = True
                            If prov.WebClient IsNot Nothing Then
                                prov.WebClient.Dispose()
                                prov.WebClient = Nothing
                            End If
                        End If
                    End If
                Next
                ' Emptying the active group and zeroing Completed makes BusyCount return 0
                ' afterwards.
                Globals.ActiveGroup.Providers.Clear()
                Globals.ActiveGroup.Completed = 0
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Every pooled browser is stopped and marked Available, whichever provider was using it.
    ''' </summary>
    Private Sub ResetBrowsers()
        Try
            System.Diagnostics.Debug.WriteLine("ResetBrowsers - Marking " & Globals.BrowserPool.Count & " browsers available")
            For Each be As BrowserEntry In Globals.BrowserPool
                be.Browser.Stop()
                be.Available = True
            Next
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmOpenSearch_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmOpenSearch.Click
        Try
            OpenSearch()
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' In modes other than form search, nothing is saved and no message is shown when no group is
    ''' selected and the mode is not Search-o-Matic.
    ''' </summary>
    Private Sub tsmSaveSearch_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmSaveSearch.Click
        Try
            ' A form search is saved with its checked sites, as btnFindForm searches them, not a group.
            If SearchModeMain = SearchModes.SM_FORM Then
                If CustomProviderSelected() Then SaveSearch()
            ElseIf SearchModeMain = SearchModes.SM_MATIC OrElse SearchGroupSelected() Then
                ' Search-o-Matic picks its own random group, as btnFindoMatic searches without one.
                SaveSearch()
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub OpenSearch()
        Try
            ' The default instance of frmOpenSearch is reused. Its folder tree and entry list are
            ' reloaded each time before it is shown.
            Dim frm As frmOpenSearch = frmOpenSearch
            Globals.ListSearchFolders(Globals.sSearchesPath, frm.tvwFolders)
            frm.Init(False, False, Nothing)
            frm.ShowEntries()
            frm.ShowDialog(Me)
            ' The selected item's Tag is passed as text to RestoreSearchCachEntry. Setting frm to
            ' Nothing afterwards only drops the local reference.
            If frm.DialogResult = DialogResult.OK And frm.lvwSearches.SelectedItems.Count > 0 Then
                RestoreSearchCachEntry(CStr(frm.lvwSearches.SelectedItems(0).Tag))
            End If
            frm = Nothing
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' A web page tab uses the browser's own print dialog; otherwise the full plain text of
    ''' rtfResults goes to PrintDoc.
    ''' </summary>
    Private Sub tsmPrintCurrentTab_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmPrintCurrentTabM.Click, tsmPrintCurrentTabE.Click
        Try
            Dim wb As WebBrowser
            If BrowserShowing() Then
                wb = CurrentBrowser()
                If wb IsNot Nothing Then
                    wb.ShowPrintDialog()
                End If
            Else
                PrintDoc(rtfResults.Text, False)
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike GetExtendedText, there is no fallback to CurrentResult here, so an empty selection
    ''' only shows a message.
    ''' </summary>
    Private Sub tsmPrintSelectedResults_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmPrintSelectedResultsM.Click, tsmPrintSelectedResultsE.Click
        Dim sResults As String = ""

        Try
            If Not BrowserShowing() Then
                GetCurrentResults()
                If CurrentResults.Count = 0 Then
                    MsgBox("There are no selected results to print.")
                Else
                    sResults = Globals.CreateResultsText(CurrentResults, ActiveTab, Globals.CurrentSearchEntry.ToString, Globals.CurrentSearchEntry.SearchTarget, True)
                    ' In Visual Basic, comparing a string with Nothing treats Nothing as an empty
                    ' string, so empty results text is also not printed.
                    If sResults <> Nothing Then
                        PrintDoc(sResults, False)
                    End If
                End If
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' For a web page, the selection is copied through the document's Copy command and read back
    ''' from the clipboard, which replaces whatever the clipboard held. frmScrapBook.TimeStamp
    ''' receives the page URL first.
    ''' </summary>
    Private Sub tsmPrintSelectedText_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmPrintSelectedTextM.Click, tsmPrintSelectedTextE.Click
        Dim wb As WebBrowser

        Try
            If BrowserShowing() Then
                wb = CurrentBrowser()
                If wb IsNot Nothing Then
                    frmScrapBook.TimeStamp(wb.Document.Url.ToString)
                    wb.Document.ExecCommand("Copy", False, DBNull.Value)
                    PrintDoc(Clipboard.GetText(), False)
                End If
            Else
                PrintDoc(rtfResults.SelectedText, False)
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Preview counterpart of the current-tab print, using the browser's preview dialog or
    ''' PrintPreviewDoc.
    ''' </summary>
    Private Sub tsmPreviewCurrentTab_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmPreviewCurrentTabM.Click, tsmPreviewCurrentTabE.Click
        Try
            Dim wb As WebBrowser
            If BrowserShowing() Then
                wb = CurrentBrowser()
                If wb IsNot Nothing Then
                    wb.ShowPrintPreviewDialog()
                End If
            Else
                PrintPreviewDoc(rtfResults.Text)
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Preview counterpart of printing selected results, with the same empty-selection message and
    ''' empty-text check.
    ''' </summary>
    Private Sub tsmPreviewSelectedResults_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmPreviewSelectedResultsM.Click, tsmPreviewSelectedResultsE.Click
        Dim sResults As String = ""

        Try
            If Not BrowserShowing() Then
                GetCurrentResults()
                If CurrentResults.Count = 0 Then
                    MsgBox("There are no selected results to print.")
                Else
                    sResults = Globals.CreateResultsText(CurrentResults, ActiveTab, Globals.CurrentSearchEntry.ToString, Globals.CurrentSearchEntry.SearchTarget, True)
                    If sResults <> Nothing Then
                        PrintPreviewDoc(sResults)
                    End If
                End If
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Preview counterpart of printing selected text, which also goes through the clipboard for web
    ''' pages.
    ''' </summary>
    Private Sub tsmPreviewSelectedText_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmPreviewSelectedTextM.Click, tsmPreviewSelectedTextE.Click
        Dim wb As WebBrowser

        Try
            If BrowserShowing() Then
                wb = CurrentBrowser()
                If wb IsNot Nothing Then
                    frmScrapBook.TimeStamp(wb.Document.Url.ToString)
                    wb.Document.ExecCommand("Copy", False, DBNull.Value)
                    PrintPreviewDoc(Clipboard.GetText())
                End If
            Else
                PrintPreviewDoc(rtfResults.SelectedText)
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPageSetup_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmPageSetup.Click
        Try
            psdPrint.ShowDialog()
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' OrElse stops at the first missing piece, so MetaResults and its "Links" table are only
    ''' checked when the earlier parts exist. The dialog gets no selection and a provider combo the
    ''' user can change.
    ''' </summary>
    Private Sub tsmExportCurrentTabM_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmExportCurrentTabE.Click, tsmExportCurrentTabM.Click
        Try
            Dim fReport As frmExportResults
            If Globals.CurrentSearchEntry Is Nothing OrElse Globals.CurrentSearchEntry.MetaResults Is Nothing OrElse (Not Globals.CurrentSearchEntry.MetaResults.Tables.Contains("Links")) Then
                MsgBox("There are no results to export.")
            Else
                fReport = frmExportResults
                fReport.Text = "Export Search Results"
                fReport.CurrentView = Globals.ResultView
                fReport.CurrentGroup = CurrentGroupMain
                fReport.CurrentSelection = Nothing
                fReport.cboProviders.Enabled = True
                fReport.SetProvider(ActiveTab)
                fReport.Search = Globals.CurrentSearchEntry.ToString
                fReport.Target = Globals.CurrentSearchEntry.SearchTarget
                fReport.ShowDialog()
                fReport = Nothing
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The selected-results export passes CurrentResults as the selection and locks the provider
    ''' combo to ActiveTab.
    ''' </summary>
    Private Sub tsmExportSelectedResultsM_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles tsmExportSelectedResultsE.Click, tsmExportSelectedResultsM.Click
        Try
            Dim fReport As frmExportResults
            GetCurrentResults()
            If CurrentResults.Count = 0 Then
                MsgBox("There are no selected results to export.")
            Else
                fReport = frmExportResults
                fReport.Text = "Export Selected Search Results"
                fReport.CurrentView = Globals.ResultView
                fReport.CurrentGroup = CurrentGroupMain
                fReport.CurrentSelection = CurrentResults
                fReport.cboProviders.Enabled = False
                fReport.SetProvider(ActiveTab)
                fReport.Search = Globals.CurrentSearchEntry.ToString
                fReport.Target = Globals.CurrentSearchEntry.SearchTarget
                fReport.ShowDialog()
                fReport = Nothing
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The visible list is tried first, so the layout does not change when the group is already
    ''' there. The other list is shown only when the group is found in it. For example, with the
    ''' side list hidden and the group only in the tree, the tree node is selected and the side list
    ''' is shown.
    ''' </summary>
    Private Sub SetSearchGroup(ByVal GroupName As String)
        Try
            If Not pnlSideList.Visible Then
                If SetQuickListGroup(GroupName) Then
                    Exit Sub
                End If
                If SetSideListGroup(GroupName) Then
                    ShowSideList(True)
                    Exit Sub
                End If
            Else
                If SetSideListGroup(GroupName) Then
                    Exit Sub
                End If
                If SetQuickListGroup(GroupName) Then
                    ShowSideList(False)
                    Exit Sub
                End If
            End If

            ' Could not locate Group
            MsgBox("Unable to locate the Search Group [" & GroupName & "] stored with this Search")
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' If InCbo or SetCbo throws, the error is logged and the function returns the Boolean default,
    ''' False.
    ''' </summary>
    Private Function SetQuickListGroup(ByVal GroupName As String) As Boolean
        Try
            If Globals.InCbo(cboQuickList, GroupName) Then
                Globals.SetCbo(cboQuickList, GroupName)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Only the second tree level is searched: top-level nodes are containers whose children are
    ''' matched by exact Text. The first match wins, and its parent is expanded so the selection is
    ''' visible.
    ''' </summary>
    Function SetSideListGroup(ByVal GroupName As String) As Boolean
        Try
            For Each nodeMain As TreeNode In tvwSidelist.Nodes
                For Each node As TreeNode In nodeMain.Nodes
                    If node.Text = GroupName Then
                        nodeMain.Expand()
                        tvwSidelist.SelectedNode = node
                        Return True
                    End If
                Next node
            Next nodeMain
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try

        Return False
    End Function

    Sub ShowSideList(ByVal Visible As Boolean, Optional ByVal FromSetSearchMode As Boolean = False)
        Try
            ' The side list and the quick-list combo with its labels are shown exclusively, and
            ' Globals.bSideList and the menu check follow the same flag.
            pnlSideList.Visible = Visible
            lblQuickListSimple.Visible = Not Visible
            lblQuickListAdv.Visible = Not Visible
            cboQuickList.Visible = Not Visible
            Globals.bSideList = Visible
            tsmGroupList.Checked = Visible
            If Visible Then
                pnlSearchMain.Left = pnlSideList.Width
                pnlSearchMain.Width = Me.Width - 8 - pnlSideList.Width
                pnlResultsMain.Left = pnlSideList.Width
                pnlResultsMain.Size = New Size(Me.Width - 8 - pnlSideList.Width, Me.Height - pnlSearchMain.Height - 80)
                ' The search strip is at least 120 wide. For example, a form width of 900 with a
                ' side list 200 wide gives 900 - 320 - 200 = 380.
                tscSearches.Width = Globals.Max(120, Me.Width - 320 - pnlSideList.Width)
                ' The width is changed and restored, which raises two size changes on tsResults
                ' while leaving its final width unchanged.
                tsResults.Width += 1
                tsResults.Width -= 1
                pnlSideList.Height = Me.Height - 80
                tvwSidelist.Height = pnlSideList.Height - 33
                ' The minimum form width grows by the side-list width, so the search area keeps
                ' the same 350 minimum as without it.
                Me.MinimumSize = New Size(350 + pnlSideList.Width, Me.MinimumSize.Height)
            Else
                pnlSearchMain.Left = 0
                pnlSearchMain.Width = Me.Width - 8
                pnlResultsMain.Left = 0
                pnlResultsMain.Size = New Size(Me.Width - 8, Me.Height - pnlSearchMain.Height - 80)
                tscSearches.Width = Globals.Max(120, Me.Width - 320)
                Me.MinimumSize = New Size(350, Me.MinimumSize.Height)
            End If
            ' Only simple mode moves the find button and progress panel and resizes the search
            ' panel, with a shorter panel when the side list takes the left edge.
            If Globals.SearchModeMain = Globals.SearchModes.SM_SIMPLE Then
                If Visible Then
                    pnlSearchMain.Height = 50
                    pnlFindButtonSimple.Top = 12
                    pnlProgress.Top = 12
                Else
                    pnlSearchMain.Height = 84
                    pnlFindButtonSimple.Top = 28
                    pnlProgress.Top = 28
                End If
                pnlResultsMain.Top = pnlSearchMain.Height + 24
                pnlResultsMain.Height = Me.Height - pnlSearchMain.Height - 80
            End If

            ' Avoid reformatting results when just switching back Simple/Advanced mode or intializing
            If Not Globals.bInitializing And Not FromSetSearchMode Then
                ReformatResults("ShowSideList", True)
                ResizeResultsMain("ShowSideList")
                Globals.PaintDivider(pnlTabDivider, pnlTabs.Width)
                CreateProviderTabs("ShowSideList", True)
                RefreshAllProgressBars()
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub SaveSearch()
        Try
            Dim sName, sFolder As String
            ' Nothing happens when SavedSearchEntry returns Nothing. Otherwise the results
            ' currently shown are taken into the entry before the dialog opens.
            Dim sc As SearchCacheEntry = SavedSearchEntry()
            If sc IsNot Nothing Then
                Data.TakeShownResults(sc)
                Dim fSave As frmSaveSearch = frmSaveSearch
                fSave.txtName.Text = sc.ToString
                fSave.CurrentBasePath = Globals.sSearchesPath
                Globals.ListSearchFolders(Globals.sSearchesPath, fSave.tvwFolders)
                fSave.tmrFocus.Enabled = True
                ' The include-results option is offered only for a meta entry that actually has
                ' results.
                fSave.pnlInclude.Visible = sc.Meta AndAlso sc.MetaResults IsNot Nothing
                fSave.ShowDialog()
                If fSave.DialogResult = System.Windows.Forms.DialogResult.OK Then
                    sName = Trim(fSave.txtName.Text)
                    sc.Desc = fSave.txtDescription.Text
                    ' The name is trimmed, made file-safe by FixFileName, and joined to the chosen
                    ' folder with a backslash ensured. For example, folder C:\S and name "cats"
                    ' give C:\S\cats.xml.
                    sName = Globals.FixFileName(sName)
                    sFolder = fSave.CurrentFolder
                    If Strings.Right(sFolder, 1) <> "\" Then
                        sFolder &= "\"
                    End If
                    ' Results are written only when the box is checked, the entry is meta and
                    ' MetaResults exists, matching the condition that shows the option.
                    Data.SaveSearchCacheEntry(sc, sFolder & sName & ".xml", fSave.chkIncludeResults.Checked And sc.Meta AndAlso sc.MetaResults IsNot Nothing)
                End If
                fSave = Nothing
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub
End Class
