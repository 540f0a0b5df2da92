' Runs a search across groups of web providers. StartSearch checks the input for the current
' SearchModeMain, resets shared state and hands off to one mode-specific routine, which queues a
' ProviderGroupEntry with a prepared URL for each usable provider into PendingGroup. The tmrGroup
' timer then moves entries one per tick into ActiveGroup, attaches a WebBrowser from BrowserPool
' and navigates it, while tmrTimeOut ages the active providers and wraps up any that pass
' TimeOutLimit. A hybrid search runs in two phases: a meta phase queued by SearchHybridMetaPhase,
' then a web phase queued by SearchHybridWebPhase over the group picked in btnFindHybrid_Click.
' CurrentGroupMain, CurrentGroup, CurrentSearchEntry and the pending and active groups are
' form-level state shared by every step.
#Region " Imports "
Imports System.Web
Imports System.Threading
Imports System.Text.RegularExpressions
#End Region


Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

    '----------------------------- Search Activities -------------------------------
    '/// Hybrid Methods \\\

    Private Sub ShowGroups(ByVal Groups As Collection)
        Try
            ' Only groups whose category matches the selected category and that are not meta
            ' groups are offered for the hybrid web phase. When any group qualifies, the first one
            ' added is preselected.
            For Each pgGroup As ProviderGroup In Groups
                If CategoryMatches(pgGroup) And Not GroupIsMeta(pgGroup) Then cboHybridGroups.Items.Add(pgGroup)
            Next
            If cboHybridGroups.Items.Count > 0 Then cboHybridGroups.SelectedIndex = 0
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    Private Function CategoryMatches(ByVal ProviderGroup As ProviderGroup) As Boolean
        Dim catSelected As Category
        Try
            catSelected = cboHybridCategories.SelectedItem
            ' A category ID of "0" acts as a wildcard, so every group matches it; otherwise the
            ' group's Category must equal the selected ID. If no category is selected, catSelected
            ' is Nothing, the member access throws, the error is logged and the function returns
            ' False.
            Return catSelected.ID = ProviderGroup.Category Or catSelected.ID = "0"
        Catch excError As Exception
            LogError(excError)
        End Try
        Return False
    End Function

    Private Sub btnFindHybrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindHybrid.Click
        Try
            ' Both picks are stored in form fields so that the later web phase can use the chosen
            ' web group after the meta phase finishes. Only the category is required here; the
            ' search group is validated next.
            HybridCategory = cboHybridCategories.SelectedItem
            HybridWebGroup = cboHybridGroups.SelectedItem
            If HybridCategory Is Nothing Then
                MsgBox("Please select a Web Group Category")
            ElseIf SearchGroupSelected() Then
                StartSearch()
            End If
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    Private Function SearchGroupSelected() As Boolean
        Try
            ' Cleared first so that a group left over from an earlier search cannot pass the check
            ' below. Where the group comes from depends on the UI state: the hybrid meta combo in
            ' hybrid mode, the side tree when its panel is shown, and otherwise the quick list.
            CurrentGroupMain = Nothing
            If SearchModeMain = SearchModes.SM_HYBRID Then
                If Not cboHybridMeta.SelectedItem Is Nothing Then CurrentGroupMain = cboHybridMeta.SelectedItem
            ElseIf pnlSideList.Visible Then
                ' Only tree nodes tagged with a ProviderGroup count as a selection. Any other node
                ' leaves CurrentGroupMain as Nothing, which triggers the prompt.
                If Not tvwSidelist.SelectedNode Is Nothing AndAlso TypeOf tvwSidelist.SelectedNode.Tag Is ProviderGroup Then CurrentGroupMain = tvwSidelist.SelectedNode.Tag
            Else
                If Not cboQuickList.SelectedItem Is Nothing Then CurrentGroupMain = cboQuickList.SelectedItem
            End If
            If Not CurrentGroupMain Is Nothing Then Return True
            MsgBox("Please select a Search Group")
        Catch excError As Exception
            LogError(excError)
        End Try
        Return False
    End Function

    Private Function CustomProviderSelected() As Boolean
        Dim urleEntry As SearchForms.URLEntry
        Try
            ' The collection is one-based, so Panes(1) is the first pane. The form counts as
            ' usable as soon as one of its URL entries is ticked in the provider chooser.
            For Each urleEntry In CurrentSearchForm.Panes(1).URLs
                If ProviderChecked(urleEntry.Name) Then Return True
            Next
            MsgBox("No sites are selected for this Search Form - please select at least one site")
        Catch excError As Exception
            LogError(excError)
        End Try
        Return False
    End Function

    Private Sub btnStopSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopSearch.Click
        Try
            lblStatusBar.Text = "Search Aborted"
            ' The wrap-up routine matches the kind of browser in use, with text-fetch groups
            ' taking their own path. Both wrap-ups run before StopSearch, and CurrentGroupMain
            ' must already be set.
            If CurrentGroupMain.TextFetch Then
                WrapUpTextFind()
            Else
                WrapUpSearch()
            End If
            StopSearch()
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    Private Sub StartSearch()
        Try
            bHybridMetaPhase = False
            ' Validation comes first, so a rejected search returns before anything is cleared.
            ' Each mode checks its own input controls. In VB a string compared to Nothing is equal
            ' when it is empty, so trimmed whitespace-only input is rejected.
            If SearchModeMain = SearchModes.SM_SIMPLE Or SearchModeMain = SearchModes.SM_MATIC Then
                If Trim(IIf(SearchModeMain = SearchModes.SM_MATIC, cboSearchMatic.Text, cboSearchFor.Text)) = Nothing Then
                    MsgBox("Please enter a Search Target")
                    Exit Sub
                End If
            ElseIf SearchModeMain = SearchModes.SM_ADVANCED Then
                If Not GroupIsMeta(CurrentGroupMain) Then
                    MsgBox("Advanced Searches can only be used with the MetaSearch Groups")
                    Exit Sub
                End If
                ' The three texts are joined, so this test fails only when All Words, Any Words
                ' and Exact Phrase are all blank. Not Words, Domain and Links To on their own do
                ' not count as a target.
                If Trim(cboAllWords.Text) & Trim(cboAnyWords.Text) & Trim(cboExactPhrase.Text) = Nothing Then
                    MsgBox("Please enter a Search Target (All Words, Exact Phrase, or Any Words)")
                    Exit Sub
                End If
            ElseIf SearchModeMain = SearchModes.SM_HYBRID Then
                If Trim(cboSearchHybrid.Text) = Nothing Then
                    MsgBox("Please enter a Search Target")
                    Exit Sub
                End If
                HybridTarget = cboSearchHybrid.Text
                HybridLimit = updHybridLimit.Value
            ElseIf FormSearchTerms(pnlSearchForm) = Nothing Then
                MsgBox("No search terms have been entered.")
                Exit Sub
            End If

            ' From here the previous run is torn down: the results are cleared, running browsers
            ' are stopped, and the active group is emptied with its completion count reset. All of
            ' this happens before the mode-specific routine queues new providers.
            rtfResults.Clear()
            StopSearch()
            ActiveGroup.Providers.Clear()
            ActiveGroup.Completed = 0
            If SearchModeMain = SearchModes.SM_HYBRID Then
                lblSearching.Text = "Meta Phase..."
            Else
                lblSearching.Text = "Finding..."
            End If
            pnlProgress.Refresh()
            FirstTab = 1

            If SearchModeMain = SearchModes.SM_SIMPLE Then
                AddNewCboWords(cboSearchFor.Text)
                SearchSimple(cboSearchFor.Text)
            ElseIf SearchModeMain = SearchModes.SM_ADVANCED Then
                AddNewAdvCboWords(cboAllWords.Text, cboAnyWords.Text, cboExactPhrase.Text, cboNotWords.Text, cboDomain.Text, cboLinksTo.Text)
                BuildAdvancedParamCollection()
                SearchAdvanced()
            ElseIf SearchModeMain = SearchModes.SM_FORM Then
                AddFormSearchTerms(pnlSearchForm)
                SaveFormSearchTerms(pnlSearchForm)
                SearchCustomForm()
            ElseIf SearchModeMain = SearchModes.SM_HYBRID Then
                AddNewCboWords(cboSearchHybrid.Text)
                SearchHybridMetaPhase(cboSearchHybrid.Text)
            Else
                AddNewSMCboWords(cboSearchMatic.Text)
                ' SearchMatic replaces the selected group with one built by RandomProviders, using
                ' the count from updProviders. It then runs that group as a simple search.
                CurrentGroupMain = RandomProviders(updProviders.Value)
                pnlProgress.Visible = True
                SearchSimple(cboSearchMatic.Text)
            End If
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    Private Sub SearchHybridMetaPhase(ByVal Target As String)
        Dim intCt As Short
        Dim pgeProvider As ProviderGroupEntry
        Dim pgeProviderNew As ProviderGroupEntry
        Dim prvProvider As Provider

        Try
            ' The meta phase is queued like a simple meta search, but no provider tabs are created
            ' and the progress panel is brought forward instead. bHybridMetaPhase is set only
            ' after the queue is built.
            ClearProviderTabs("SearchHybrid")
            CurrentGroup = CurrentGroupMain
            CurrentSearchEntry.Init(GroupIsMeta(CurrentGroupMain), CurrentGroupMain.Name, Target)
            MakeDataViews(CurrentSearchEntry.MetaResults)
            tspViewMode.Enabled = True

            ' At most BrowserLimit providers are queued; for example, a group of 12 with a
            ' BrowserLimit of 8 queues only the first 8. Providers whose name FindProvider cannot
            ' resolve are skipped, so fewer may be queued.
            For intCt = 1 To Min(CurrentGroupMain.Providers.Count, BrowserLimit)
                pgeProvider = CurrentGroupMain.Providers(intCt)
                prvProvider = FindProvider(pgeProvider.ProviderName)
                If Not prvProvider Is Nothing Then
                    pgeProviderNew = New ProviderGroupEntry(pgeProvider.ProviderName, pgeProvider.URL)
                    pgeProviderNew.URL = PrepURL(prvProvider.StartURL, Target, prvProvider)
                    InitProvider(prvProvider, pgeProviderNew.URL)
                    ' The pending collection is keyed by provider name. Adding a name that is
                    ' already present raises an error, which the Catch logs, and the rest of the
                    ' loop is skipped.
                    PendingGroup.Providers.Add(pgeProviderNew, pgeProviderNew.ProviderName)
                End If
            Next

            pnlProgress.Visible = True
            pnlProgress.BringToFront()
            bHybridMetaPhase = True
            tmrGroup.Interval = BrowserLaunchDelay
            tmrGroup.Start()
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    Public Sub SearchHybridWebPhase(ByVal Target As String, ByVal HybridGroup As ProviderGroup)
        Dim intCt As Short
        Dim pgeProvider As ProviderGroupEntry
        Dim pgeProviderNew As ProviderGroupEntry
        Dim prvProvider As Provider

        Try
            ' Clearing the meta flag and emptying the active group hands the run over from the
            ' meta phase. The existing CurrentSearchEntry is kept and only marked as non-meta.
            bHybridMetaPhase = False
            CurrentGroupMain = HybridGroup
            CurrentGroup = CurrentGroupMain
            ActiveGroup.Providers.Clear()
            ActiveGroup.Completed = 0
            CurrentSearchEntry.Meta = False

            For intCt = 1 To Min(CurrentGroupMain.Providers.Count, BrowserLimit)
                pgeProvider = CurrentGroupMain.Providers(intCt)
                prvProvider = FindProvider(pgeProvider.ProviderName)
                If Not prvProvider Is Nothing Then
                    pgeProviderNew = New ProviderGroupEntry(pgeProvider.ProviderName)
                    ' A start URL is built from the target only when the chosen web group is one
                    ' of MyProviderGroups. Otherwise the entry keeps whatever URL its one-argument
                    ' constructor gave it.
                    If MyProviderGroups.Contains(HybridWebGroup.Name) Then
                        pgeProviderNew.URL = PrepURL(prvProvider.StartURL, Target, prvProvider)
                        Debug.WriteLine("Adding Provider URL to Pending: " & pgeProvider.ProviderName & ", URL = " & pgeProviderNew.URL)
                    End If
                    InitProvider(prvProvider, pgeProviderNew.URL)
                    PendingGroup.Providers.Add(pgeProviderNew, pgeProviderNew.ProviderName)
                End If
            Next

            ShowSearchActive()
            CreateProviderTabs("SearchHybrid", True)
            ' Web pages are launched with WebLaunchDelay between them, whereas the meta phase used
            ' BrowserLaunchDelay.
            tmrGroup.Interval = WebLaunchDelay
            tmrGroup.Start()
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    '/// Simple Search Methods \\\
    Private Sub SearchSimple(ByVal Target As String)
        Dim intCt As Short
        Dim pgeProvider As ProviderGroupEntry
        Dim pgeProviderNew As ProviderGroupEntry
        Dim prvProvider As Provider

        Try
            CurrentGroup = CurrentGroupMain
            CurrentSearchEntry.Init(GroupIsMeta(CurrentGroupMain), CurrentGroupMain.Name, Target)
            ' Meta groups get result data views, the view-mode toolbar and the browser launch
            ' delay. Plain web groups get no views or view modes and use the web launch delay. The
            ' two resets below restart the combined results display for the new run.
            If GroupIsMeta(CurrentGroupMain) Then
                tspViewMode.Enabled = True
                MakeDataViews(CurrentSearchEntry.MetaResults)
                tmrGroup.Interval = BrowserLaunchDelay
            Else
                tspViewMode.Enabled = False
                tmrGroup.Interval = WebLaunchDelay
            End If
            AllProvidersCaret = 0
            AllProvidersTop = 0

            For intCt = 1 To Min(CurrentGroupMain.Providers.Count, BrowserLimit)
                pgeProvider = CurrentGroupMain.Providers(intCt)
                prvProvider = FindProvider(pgeProvider.ProviderName)
                If Not prvProvider Is Nothing Then
                    pgeProviderNew = New ProviderGroupEntry(pgeProvider.ProviderName, pgeProvider.URL)
                    pgeProviderNew.URL = PrepURL(prvProvider.StartURL, Target, prvProvider)
                    InitProvider(prvProvider, pgeProviderNew.URL)
                    PendingGroup.Providers.Add(pgeProviderNew, pgeProviderNew.ProviderName)
                End If
            Next

            ShowSearchActive()
            CreateProviderTabs("SearchSimple", True)
            tmrGroup.Start()
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    '/// Advanced Search Methods \\\
    Private Sub SearchAdvanced()
        Dim intCt As Short
        Dim pgeProvider As ProviderGroupEntry
        Dim pgeProviderNew As ProviderGroupEntry
        Dim prvProvider As Provider

        Try
            CurrentGroup = CurrentGroupMain
            CurrentSearchEntry.Init(CurrentGroupMain.Name, AdvancedParams)
            MakeDataViews(CurrentSearchEntry.MetaResults)
            tspViewMode.Enabled = True
            AllProvidersCaret = 0
            AllProvidersTop = 0

            For intCt = 1 To Min(CurrentGroupMain.Providers.Count, BrowserLimit)
                pgeProvider = CurrentGroupMain.Providers(intCt)
                prvProvider = FindProvider(pgeProvider.ProviderName)
                If Not prvProvider Is Nothing Then
                    pgeProviderNew = New ProviderGroupEntry(pgeProvider.ProviderName, pgeProvider.URL)
                    ' Advanced URLs are built by aLib from the advanced parameters rather than
                    ' from the start URL template. The call passes the page size that
                    ' BiggestPageSize picks from the provider's sizes, with 10 as its second
                    ' argument.
                    pgeProviderNew.URL = aLib.AdvancedSearchURL(prvProvider.Name, BiggestPageSize(prvProvider.Sizes, 10))
                    InitProvider(prvProvider, pgeProviderNew.URL)
                    PendingGroup.Providers.Add(pgeProviderNew, pgeProviderNew.ProviderName)
                End If
            Next

            ShowSearchActive()
            CreateProviderTabs("SearchAdvanced", True)
            tmrGroup.Interval = BrowserLaunchDelay
            tmrGroup.Start()
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    '/// Search Form Search Methods \\\
    Private Sub SearchCustomForm()
        Dim pgGroup As ProviderGroup
        Dim strURL As String
        Dim intCt As Short
        Dim pgeProvider As ProviderGroupEntry
        Dim pgeProviderNew As ProviderGroupEntry
        Dim prvProvider As Provider
        Dim colCustomSites As New Collection
        Dim urleEntry As SearchForms.URLEntry

        Try
            ' Custom forms do not use a stored group. Instead, a temporary ProviderGroup named
            ' after the form is built from the ticked URL entries of pane 1, with a fresh Provider
            ' per site whose start URL is filled in from the form's fields. These providers are
            ' kept in CurrentFormProviders, keyed by name, so that later lookups by provider name
            ' can find them.
            tspViewMode.Enabled = False
            pgGroup = New ProviderGroup(CurrentSearchForm.Name)
            CurrentFormProviders.Clear()

            For Each urleEntry In CurrentSearchForm.Panes(1).URLs
                If ProviderChecked(urleEntry.Name) Then
                    colCustomSites.Add(urleEntry.Name)
                    strURL = FillSearchFormURL(urleEntry, pnlSearchForm)
                    prvProvider = New Provider(urleEntry.Name, "", False, False, strURL)
                    InitProvider(prvProvider, strURL)
                    CurrentFormProviders.Add(prvProvider, prvProvider.Name)
                    pgeProvider = New ProviderGroupEntry(urleEntry.Name, strURL)
                    pgGroup.Providers.Add(pgeProvider)
                End If
            Next

            CurrentGroupMain = pgGroup
            CurrentGroup = pgGroup
            ' The search entry records the form name, the names of the ticked sites and the terms
            ' collected from the form panel.
            CurrentSearchEntry.Init(CurrentSearchForm.Name, colCustomSites, FormSearchTermCollection(pnlSearchForm))

            ' The URLs are already filled in, so entries are copied to the pending queue directly,
            ' again capped at BrowserLimit.
            For intCt = 1 To Min(CurrentGroupMain.Providers.Count, BrowserLimit)
                pgeProvider = CurrentGroupMain.Providers(intCt)
                pgeProviderNew = New ProviderGroupEntry(pgeProvider.ProviderName, pgeProvider.URL)
                PendingGroup.Providers.Add(pgeProviderNew, pgeProviderNew.ProviderName)
            Next

            ShowSearchActive()
            CreateProviderTabs("SearchCustomForm", True)
            tmrGroup.Interval = WebLaunchDelay
            tmrGroup.Start()
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    Private Function ProviderChecked(ByVal ProviderName As String)
        Dim litItem As ListViewItem
        Try
            ' Rows are matched by the text of their second column (SubItems index 1). The first
            ' row with that name decides the result, and a name missing from the list counts as
            ' unchecked.
            For Each litItem In frmChooseProviders.lvwProviders.Items
                If litItem.SubItems(1).Text = ProviderName Then Return litItem.Checked
            Next
        Catch excError As Exception
            LogError(excError)
        End Try
        Return False
    End Function

    Private Sub InitProvider(ByRef Provider As Provider, ByVal StartURL As String)
        Try
            ' Resets every per-run counter and flag on the Provider object, so a provider reused
            ' from an earlier search starts from zero. RefreshURL keeps this run's start URL.
            With Provider
                .Killed = False
                .NavPaused = False
                .CurrentCount = 0
                .Percent = 0
                .TickCount = 0
                .Caret = 0
                .TopLine = 0
                .RefreshURL = StartURL
            End With
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    '----------------------------- Browser Activities -------------------------------
    Private Sub tmrGroupTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrGroup.Tick
        Dim iBusyCount As Short
        Dim pgeNextProvider As ProviderGroupEntry
        Try
            ' Each tick launches at most one provider, so the timer interval sets the spacing
            ' between launches. The head of the queue (index 1) moves to the active group only
            ' while fewer than BusyLimit browsers are busy; otherwise it stays and is retried on
            ' the next tick. Once the queue is empty the timer stops itself, and the timeout timer
            ' starts with the first launch.
            If PendingGroup.Providers.Count = 0 Then
                tmrGroup.Stop()
            Else
                pgeNextProvider = PendingGroup.Providers(1)
                iBusyCount = BusyCount()
                If iBusyCount < BusyLimit Then
                    ActiveGroup.Providers.Add(pgeNextProvider, pgeNextProvider.ProviderName)
                    PendingGroup.Providers.Remove(1)
                    AssignBrowser(pgeNextProvider)
                    pgeNextProvider.Browser.Navigate(pgeNextProvider.URL)
                    If Not tmrTimeOut.Enabled Then tmrTimeOut.Start()
                Else
                    System.Diagnostics.Debug.WriteLine("tmrGroupTick: Internal Launch delayed for " & PendingGroup.Providers(1).ProviderName)
                End If
            End If
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    Private Sub tmrTimeOutTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTimeOut.Tick
        Dim pgeActive As ProviderGroupEntry
        Dim prvActive As Provider
        Try
            For Each pgeActive In ActiveGroup.Providers
                prvActive = FindProvider(pgeActive.ProviderName)
                If Not prvActive Is Nothing AndAlso Not prvActive.Killed Then
                    ' TickCount counts timeout ticks since InitProvider reset it. For example,
                    ' with a TimeOutLimit of 30 the provider is wrapped up on its 31st tick.
                    ' Killed providers, and names FindProvider cannot resolve, are not counted.
                    prvActive.TickCount += 1
                    If prvActive.TickCount > TimeOutLimit Then WrapUpDoc(prvActive)
                End If
            Next
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    Private Sub AssignBrowser(ByVal pgeActive As ProviderGroupEntry)
        Dim pgeAvail As ProviderGroupEntry = Nothing
        Dim beAvail As BrowserEntry = Nothing
        Try
            ' An entry that already has a browser keeps it. Otherwise the first available pooled
            ' browser is reused, but its old control is disposed and a new one created, so that
            ' its event handlers match the current group's TextFetch setting.
            If pgeActive.Browser Is Nothing Then
                For Each beAvail In BrowserPool
                    If beAvail.Available Then
                        beAvail.Browser.Dispose()
                        beAvail.Browser = Nothing
                        If CurrentGroupMain.TextFetch Then
                            InitTextFetchBrowser(beAvail.Browser)
                        Else
                            InitBrowser(beAvail.Browser)
                        End If
                        ConnectBrowser(pgeActive, beAvail)
                        Exit Sub
                    End If
                Next
                ' no available browsers - create a new one if allowed
                If BrowserPool.Count < BrowserLimit Then
                    ' A new pool entry is created only while the pool is below BrowserLimit. If no
                    ' entry is free and the pool is full, no browser is attached here.
                    beAvail = New BrowserEntry
                    If CurrentGroupMain.TextFetch Then
                        InitTextFetchBrowser(beAvail.Browser)
                    Else
                        InitBrowser(beAvail.Browser)
                    End If
                    BrowserPool.Add(beAvail)
                    ConnectBrowser(pgeActive, beAvail)
                End If
            End If
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    Private Sub InitBrowser(ByRef Browser As WebBrowser)
        Try
            ' The control is created here and handed back through the ByRef parameter, so the pool
            ' entry's Browser field receives it. Script errors are suppressed, and the handlers
            ' below route completion, popups, navigation and status text to the form.
            Browser = New WebBrowser
            Browser.ScriptErrorsSuppressed = True
            ' The web view's own menu replaces the engine's.
            Browser.IsWebBrowserContextMenuEnabled = False
            Browser.ContextMenuStrip = cmsBrowser
            AddHandler Browser.DocumentCompleted, AddressOf BrowserDocumentCompleted
            AddHandler Browser.NewWindow, AddressOf BrowserNewWindow
            AddHandler Browser.Navigated, AddressOf ActiveBrowserNavigated
            AddHandler Browser.StatusTextChanged, AddressOf ActiveBrowserStatusTextChanged
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    Private Sub InitTextFetchBrowser(ByRef Browser As WebBrowser)
        Try
            ' The text-fetch browser uses a different completion handler and gets no context menu,
            ' navigation or status-text handlers.
            Browser = New WebBrowser
            Browser.ScriptErrorsSuppressed = True
            AddHandler Browser.DocumentCompleted, AddressOf TFBrowserDocumentCompleted
            AddHandler Browser.NewWindow, AddressOf BrowserNewWindow
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

    Private Sub ConnectBrowser(ByRef pgeProvider As ProviderGroupEntry, ByRef beBrowser As BrowserEntry)
        Try
            ' Marking the pool entry unavailable claims it for this provider. The provider name is
            ' stored on both the pool entry and the browser's Tag, so shared event handlers can
            ' tell which provider raised an event.
            beBrowser.Available = False
            beBrowser.Provider = pgeProvider.ProviderName
            pgeProvider.Browser = beBrowser.Browser
            pgeProvider.Browser.Tag = pgeProvider.ProviderName
        Catch excError As Exception
            LogError(excError)
        End Try
    End Sub

End Class
