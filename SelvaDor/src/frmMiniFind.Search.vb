' Runs a search from the mini find window, starting one provider per timer tick. Pressing Enter in
' cboSearchFor calls StartSearch. StartSearch stops any running search, checks the input and the
' destination browser, then hands off to SearchSimple or SearchAdvanced. Both copy each enabled
' provider of CurrentGroupMini into ActiveGroup with a prepared URL, then start tmrGroup. Each
' tmrGroup tick either points a pooled WebBrowser at the URL (meta groups) or opens it in the
' external browser (web groups), while tmrTimeOut wraps up providers that run too long. StopSearch
' kills every provider and wraps the search up once; the remaining handlers switch panels and add,
' edit or delete provider groups.
Partial Public Class frmMiniFind
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter starts a search only when the scrap book's text box is not focused and a search group
    ''' is selected. Handled and SuppressKeyPress keep the combo box from also acting on the Enter
    ''' key.
    ''' </summary>
    Private Sub cboSearchFor_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSearchFor.KeyDown
        Try
            ' While bAutoCompleteFlag is set, every key is ignored here, so Enter cannot start a
            ' search in the middle of an autocomplete.
            If bAutoCompleteFlag Then Exit Sub

            Select Case e.KeyCode
                Case Keys.Enter
                    If Not frmScrapBook.rtfScraps.Focused Then
                        e.Handled = True
                        e.SuppressKeyPress = True

                        If SearchGroupSelected() Then StartSearch()
                    End If
            End Select
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub StartSearch()
        Try
            ' StopSearch must run before the Clear below, because it only kills providers and
            ' wraps up the old search while ActiveGroup still lists them. Clearing first would
            ' leave the previous search running unfinished.
            StopSearch()
            ActiveGroup.Providers.Clear()
            ActiveGroup.Completed = 0

            ' Advanced searches build their URLs with aLib.AdvancedSearchURL and always use pooled
            ' browsers, so they are refused for groups that are not meta groups.
            If SearchModeMini = SearchModes.SM_ADVANCED Then
                If Not GroupIsMeta(CurrentGroupMini) Then
                    MsgBox("Advanced Searches can only be used with the MetaSearch Providers and Groups")
                    Exit Sub
                End If

                ' Comparing a String to Nothing with = treats Nothing as an empty string, so this
                ' is true only when all three fields are blank after trimming. For example, All="
                ' ", Any="" and Exact="" gives "" and shows the message. Text in NotWords, Domain
                ' or LinksTo alone is not enough to search.
                If Trim(cboAllWords.Text) & Trim(cboAnyWords.Text) & Trim(cboExactPhrase.Text) = Nothing Then
                    MsgBox("Please enter a Search Target (All Words, Exact Phrase, or Any Words)")
                    Exit Sub
                End If
            Else
                If Trim(cboSearchFor.Text) = Nothing Then
                    MsgBox("Please enter a Search Target")
                    Exit Sub
                End If
            End If

            ' If the browser is not ready it is launched, and Cancel abandons the search. With OK
            ' the search goes on without waiting to see whether the browser came up.
            If Not BrowserReady() Then
                LaunchBrowser()
                If MsgBox("Destination browser is not running, launching now." & vbCrLf & "Click ok to continue.", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then Exit Sub
            End If

            ResetAllProgress()
            If SearchModeMini = SearchModes.SM_ADVANCED Then
                ' The advanced fields go to AddNewAdvCboWords before AdvancedParams is rebuilt.
                ' BuildAdvancedParamCollection must run before SearchAdvanced, because
                ' CurrentSearchEntry.Init there reads AdvancedParams.
                AddNewAdvCboWords(cboAllWords.Text, cboAnyWords.Text, cboExactPhrase.Text, cboNotWords.Text, cboDomain.Text, _
                                  cboLinksTo.Text)
                BuildAdvancedParamCollection()
                SearchAdvanced()
            Else
                AddNewCboWords(cboSearchFor.Text)
                SearchSimple(cboSearchFor.Text)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Meta groups get result data views and space launches by BrowserLaunchDelay; web groups use
    ''' WebLaunchDelay. GroupIndex and GroupTarget are set here because tmrGroupTick reads them
    ''' later; nothing is launched until the timer fires.
    ''' </summary>
    Private Sub SearchSimple(ByVal Target As String)
        Try
            Dim pgeTemp As ProviderGroupEntry, pgeSource As ProviderGroupEntry
            Dim pProvider As Provider

            CurrentGroup = CurrentGroupMini
            CurrentSearchEntry.Init(GroupIsMeta(CurrentGroupMini), CurrentGroupMini.Name, Target)
            If GroupIsMeta(CurrentGroupMini) Then
                MakeDataViews(CurrentSearchEntry.MetaResults)
                tmrGroup.Interval = BrowserLaunchDelay
            Else
                tmrGroup.Interval = WebLaunchDelay
            End If

            ShowProgressPanel()
            CurrentGroupMini.Completed = 0
            GroupIndex = 0
            GroupTarget = Target
            For Each pgeSource In CurrentGroupMini.Providers
                ' FindProvider is used to skip providers that are not enabled, so ActiveGroup can
                ' hold fewer entries than CurrentGroupMini.
                pProvider = FindProvider(pgeSource.ProviderName)
                If Not pProvider Is Nothing Then  'make sure that it is enabled
                    ' A fresh entry is built so the saved group's entry keeps its own URL. The
                    ' constructor's URL is replaced at once by the prepared one.
                    pgeTemp = New ProviderGroupEntry(pgeSource.ProviderName, pgeSource.URL)
                    pgeTemp.URL = PrepURL(pProvider.StartURL, Target, pProvider)
                    ' Resets the provider's progress fields so this search starts from zero, with
                    ' RefreshURL set to the same prepared URL.
                    InitProvider(pProvider, pgeTemp.URL)
                    ActiveGroup.Providers.Add(pgeTemp, pgeTemp.ProviderName)
                End If
            Next
            ' The first provider starts only after one Interval has passed, and each later
            ' provider after one more.
            tmrGroup.Start()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Always runs as a meta search, because StartSearch allows advanced mode only for meta groups.
    ''' It therefore always makes data views and uses BrowserLaunchDelay. URLs come from
    ''' aLib.AdvancedSearchURL by provider name, not from StartURL, and GroupTarget is left
    ''' unchanged.
    ''' </summary>
    Private Sub SearchAdvanced()
        Try
            Dim pgeTemp As ProviderGroupEntry, pgeSource As ProviderGroupEntry
            Dim pProvider As Provider

            CurrentGroup = CurrentGroupMini
            CurrentSearchEntry.Init(CurrentGroupMini.Name, AdvancedParams)
            MakeDataViews(CurrentSearchEntry.MetaResults)

            ShowProgressPanel()
            CurrentGroupMini.Completed = 0
            GroupIndex = 0
            For Each pgeSource In CurrentGroupMini.Providers
                pProvider = FindProvider(pgeSource.ProviderName)
                If Not pProvider Is Nothing Then  'make sure that it is enabled
                    pgeTemp = New ProviderGroupEntry(pgeSource.ProviderName, pgeSource.URL)
                    pgeTemp.URL = aLib.AdvancedSearchURL(pProvider.Name, 10S)
                    InitProvider(pProvider, pgeTemp.URL)
                    ActiveGroup.Providers.Add(pgeTemp, pgeTemp.ProviderName)
                End If
            Next
            tmrGroup.Interval = BrowserLaunchDelay
            tmrGroup.Start()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the per-search counters and position fields and sets Killed to False. That makes
    ''' tmrTimeOut count the provider and keeps StopSearch's earlier kill from carrying over.
    ''' </summary>
    Private Sub InitProvider(ByRef Provider As Provider, ByVal StartURL As String)
        Try
            With Provider
                .Killed = False
                .NavPaused = False
                .CurrentCount = 0
                .Percent = 0
                .Caret = 0
                .TopLine = 0
                .RefreshURL = StartURL
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub ShowProgressPanel()
        Try
            ' Visibility of pnlProgress also serves as StopSearch's test for whether a search is
            ' still waiting to be wrapped up.
            pnlProgress.Visible = True
            pnlProgress.BringToFront()
            lblSearching.Text = "Finding..."
            ' Refresh paints the panel right away, because the setup that follows runs on the UI
            ' thread before the form processes paint messages.
            pnlProgress.Refresh()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tmrGroupTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrGroup.Tick
        Try
            Dim pPrg As Provider, pgeActive As ProviderGroupEntry
            ' Once every entry has been started, the next tick just stops the timer. With three
            ' meta providers, ticks 1 to 3 start them and tick 4 stops.
            If GroupIndex = ActiveGroup.Providers.Count Then
                tmrGroup.Stop()
                Exit Sub
            End If

            ' The index is raised before the read, so entries are read at positions 1 through
            ' Count, never at 0.
            GroupIndex = GroupIndex + 1S
            pgeActive = DirectCast(ActiveGroup.Providers(GroupIndex), ProviderGroupEntry)

            If GroupIsMeta(ActiveGroup) Then  'Meta Search; differs from Web search
                AssignBrowser(pgeActive)
                ' With every pooled browser taken, none is freed before the next search, so this
                ' provider is left out and counted done, as the full window leaves out providers
                ' past BrowserLimit.
                If pgeActive.Browser Is Nothing Then
                    WrapUpDoc(FindProvider(pgeActive.ProviderName))
                    Exit Sub
                End If
                ' One timeout timer serves all providers. It is started at the first navigation,
                ' and each tick raises the TickCount of every provider that is still live.
                If Not tmrTimeOut.Enabled Then
                    Debug.WriteLine("++++++++++++ Starting TimeOut Timer for " & pgeActive.ProviderName)
                    tmrTimeOut.Start()
                End If
                ' Navigate returns at once. Pages come back through the DocumentCompleted handler
                ' that InitBrowser attached.
                pgeActive.Browser.Navigate(pgeActive.URL)
            Else
                pPrg = FindProvider(pgeActive.ProviderName)
                If Not pPrg Is Nothing Then
                    ' Shows progress such as "Finding...   2/5 done", meaning the second of five
                    ' providers has just been handed to the browser.
                    lblSearching.Text = "Finding...   " & GroupIndex & "/" & ActiveGroup.Providers.Count & " done"
                    lblSearching.Refresh()
                    LaunchBrowserSearch(PrepURL(pPrg.StartURL, GroupTarget, pPrg))
                    ' Web searches finish when the last URL is handed off, not when pages load.
                    ' StopSearch still sees the progress panel visible, so it wraps the search up.
                    If GroupIndex = ActiveGroup.Providers.Count Then StopSearch()
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Counts ticks per provider that is not killed and wraps up any provider whose count passes
    ''' TimeOutLimit. With a limit of 3, a provider is wrapped up on the fourth tick after its count
    ''' started. Killed providers are not counted.
    ''' </summary>
    Private Sub tmrTimeOutTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTimeOut.Tick
        Debug.WriteLine("++++++++++++ TimeOut Timer Tick")
        If ActiveGroup.Providers.Count = 0 Then Debug.WriteLine("@@@@@@@@@@@@@@ TimeOut Timer Tick - ActiveGroup is empty!!!")
        Try
            Dim Provider As Provider, pgeTemp As ProviderGroupEntry
            For Each pgeTemp In ActiveGroup.Providers
                Provider = FindProvider(pgeTemp.ProviderName)
                If Not Provider Is Nothing AndAlso Not Provider.Killed Then
                    Provider.TickCount = Provider.TickCount + 1S
                    If Provider.TickCount > TimeOutLimit Then
                        Debug.WriteLine("++++++++++++ Provider " & Provider.Name & " exceeded TimeOut, ending")
                        WrapUpDoc(Provider)
                    End If
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each active provider's TickCount, or a note for names FindProvider no longer returns,
    ''' to debug output only; nothing is changed.
    ''' </summary>
    Private Sub DumpCounts()
        Try
            Dim Provider As Provider, pgeTemp As ProviderGroupEntry
            For Each pgeTemp In ActiveGroup.Providers
                Provider = FindProvider(pgeTemp.ProviderName)
                If Provider Is Nothing Then
                    Debug.WriteLine("++++++++++++ Provider " & pgeTemp.ProviderName & " is nothing")
                Else
                    Debug.WriteLine(Provider.Name & " = " & Provider.TickCount)
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Reuses the first available pooled browser, or adds a new one while the pool is below
    ''' BrowserLimit. Otherwise pgeActive.Browser stays Nothing, which tmrGroupTick treats as a
    ''' finished provider. An entry that already has a browser is left as it is.
    ''' </summary>
    Private Sub AssignBrowser(ByVal pgeActive As ProviderGroupEntry)
        Dim bepTarget As BrowserEntry = Nothing, pgeTemp As ProviderGroupEntry = Nothing

        Try
            If pgeActive.Browser Is Nothing Then
                For Each bepTarget In BrowserPool
                    If bepTarget.Available Then
                        Debug.WriteLine("Assigning Available Browser for " & pgeActive.ProviderName)
                        ConnectBrowser(pgeActive, bepTarget)
                        Exit Sub
                    End If
                Next

                If BrowserPool.Count < BrowserLimit Then
                    Debug.WriteLine("Assigning Added Browser for " & pgeActive.ProviderName)
                    bepTarget = New BrowserEntry()
                    ' InitBrowser takes its argument ByRef, so the control it creates ends up in
                    ' bepTarget.Browser before the entry joins the pool.
                    InitBrowser(bepTarget.Browser)
                    BrowserPool.Add(bepTarget)
                    ConnectBrowser(pgeActive, bepTarget)
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a WebBrowser with script error dialogs suppressed. It wires its DocumentCompleted and
    ''' NewWindow events to the shared handlers in MetaDocHandlers, so every pooled browser reports
    ''' through the same methods.
    ''' </summary>
    Private Sub InitBrowser(ByRef Browser As System.Windows.Forms.WebBrowser)
        Try
            '**********************************************************************
            'Create a WebBrowser control and set some event handlers
            '**********************************************************************
            Browser = New System.Windows.Forms.WebBrowser()
            Browser.ScriptErrorsSuppressed = True
            AddHandler Browser.DocumentCompleted, _
                AddressOf MetaDocHandlers.BrowserDocumentCompleted
            AddHandler Browser.NewWindow, AddressOf MetaDocHandlers.BrowserNewWindow
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the pooled browser busy until ResetBrowsers frees it. The provider name is stored on
    ''' the pool entry and in the control's Tag, so code holding only the control, such as an event
    ''' sender, can find its provider.
    ''' </summary>
    Private Sub ConnectBrowser(ByRef pgeProvider As ProviderGroupEntry, ByRef beBrowser As BrowserEntry)
        Try
            beBrowser.Available = False
            beBrowser.Provider = pgeProvider.ProviderName
            pgeProvider.Browser = beBrowser.Browser
            pgeProvider.Browser.Tag = pgeProvider.ProviderName
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the URL in the browser chosen by ResultsDest, and any other value launches nothing.
    ''' Each path is joined straight to the exe name, so it must end with a separator. The user
    ''' arguments are joined straight to the URL, so "-new " plus the URL needs its own trailing
    ''' space. A failed launch, such as a missing exe, is logged.
    ''' </summary>
    Private Sub LaunchBrowserSearch(ByVal URL As String)
        Try
            Debug.WriteLine("LaunchBrowserSearch: " & URL)
            Select Case ResultsDest
                Case BrowserTypes.BT_EXPLORER : Process.Start(URL)
                Case BrowserTypes.BT_FIREFOX : Process.Start(sFireFoxPath & "firefox.exe", "-new-tab " & URL)
                Case BrowserTypes.BT_OPERA : Process.Start(sOperaPath & "opera.exe", URL)
                Case BrowserTypes.BT_FLOCK : Process.Start(sFlockPath & "flock.exe", URL)
                Case BrowserTypes.BT_CHROME : Process.Start(sChromePath & "chrome.exe", URL)
                Case BrowserTypes.BT_USER : Process.Start(sUserBrowser, sUserBrowserArgs & URL)
            End Select
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub


    Private Sub StopSearch()
        Try
            ' A search shows its progress panel until it is wrapped up, so one already wrapped up
            ' (finished, or ended by Stop) is not saved and listed a second time.
            Dim bSearching As Boolean = pnlProgress.Visible
            pnlProgress.Visible = False
            ' Every pooled browser is freed before the providers are killed, whether or not a
            ' search was running.
            ResetBrowsers()

            ' With no ActiveGroup or an empty one, only the panel is hidden and the browsers
            ' reset. Timer stopping, provider cleanup and wrap-up need at least one entry.
            If Not ActiveGroup Is Nothing AndAlso ActiveGroup.Providers.Count > 0 Then
                tmrGroup.Stop()
                Dim Provider As Provider = Nothing, pgeTemp As ProviderGroupEntry
                For Each pgeTemp In ActiveGroup.Providers
                    Provider = FindProvider(pgeTemp.ProviderName)
                    If Not Provider Is Nothing Then
                        ' Each enabled provider has its next-page timer stopped, is marked Killed
                        ' so tmrTimeOut skips it, and has its WebClient disposed and cleared.
                        If Not Provider.NextPageTimer Is Nothing Then Provider.NextPageTimer.Stop()
                        Provider.Killed = True
                        If Not Provider.WebClient Is Nothing Then
                            Provider.WebClient.Dispose()
                            Provider.WebClient = Nothing
                        End If
                    End If
                Next
                ' Wrap-up comes after every provider is killed, so it sees the search in its final
                ' state.
                If bSearching Then WrapUpSearch()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub ResetBrowsers()
        Try
            ' Every pooled browser is stopped and marked available for the next search.
            Dim beTemp As BrowserEntry
            For Each beTemp In BrowserPool
                beTemp.Browser.Stop()
                beTemp.Available = True
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Percent to zero and Killed to False for each enabled provider listed in ActiveGroup. It
    ''' does nothing when ActiveGroup is Nothing.
    ''' </summary>
    Private Sub ResetAllProgress()
        Try
            Dim Provider As Provider, pgeTemp As ProviderGroupEntry
            If Not ActiveGroup Is Nothing Then
                For Each pgeTemp In ActiveGroup.Providers
                    Provider = FindProvider(pgeTemp.ProviderName)
                    If Not Provider Is Nothing Then
                        Provider.Percent = 0
                        Provider.Killed = False
                    End If
                Next
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the twelve advanced fields under fixed keys, with blank fields kept as empty strings.
    ''' Clear runs first so each search starts from an empty set rather than adding the same keys
    ''' again.
    ''' </summary>
    Private Sub BuildAdvancedParamCollection()
        Try
            AdvancedParams.Clear()
            AdvancedParams.Add(cboAge.Text, "Age")
            AdvancedParams.Add(cboAllWords.Text, "AllWords")
            AdvancedParams.Add(cboAnyWords.Text, "AnyWords")
            AdvancedParams.Add(cboContent.Text, "Content")
            AdvancedParams.Add(cboDomain.Text, "Domain")
            AdvancedParams.Add(cboExactPhrase.Text, "ExactPhrase")
            AdvancedParams.Add(cboFormat.Text, "Format")
            AdvancedParams.Add(cboLanguage.Text, "Language")
            AdvancedParams.Add(cboLinksTo.Text, "LinksTo")
            AdvancedParams.Add(cboLocation.Text, "Location")
            AdvancedParams.Add(cboNotWords.Text, "NotWords")
            AdvancedParams.Add(cboRegion.Text, "Region")
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    'Buttons for cboSearchFor Panel -----------------------------------------------------------------------------------
    Private Sub btnAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvanced.Click
        ' Toggles between simple and advanced mode; SetSearchMode applies the change.
        Try
            If SearchModeMini = SearchModes.SM_ADVANCED Then
                SetSearchMode(SearchModes.SM_SIMPLE)
            Else
                SetSearchMode(SearchModes.SM_ADVANCED)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' These three buttons each bring one panel to the front and bold only their own label, so the
    ''' bold label always marks the panel shown.
    ''' </summary>
    Private Sub tsbFindWords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFindWords.Click
        Try
            pnlFind.BringToFront()
            tsbFindWords.Font = New Font("Tahoma", 8, FontStyle.Bold)
            tsbFilterResults.Font = New Font("Tahoma", 8, FontStyle.Regular)
            tsbMoreFilters.Font = New Font("Tahoma", 8, FontStyle.Regular)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsbFilterResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFilterResults.Click
        Try
            pnlFilters.BringToFront()
            tsbFindWords.Font = New Font("Tahoma", 8, FontStyle.Regular)
            tsbFilterResults.Font = New Font("Tahoma", 8, FontStyle.Bold)
            tsbMoreFilters.Font = New Font("Tahoma", 8, FontStyle.Regular)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsbMoreFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbMoreFilters.Click
        Try
            pnlMoreFilters.BringToFront()
            tsbFindWords.Font = New Font("Tahoma", 8, FontStyle.Regular)
            tsbFilterResults.Font = New Font("Tahoma", 8, FontStyle.Regular)
            tsbMoreFilters.Font = New Font("Tahoma", 8, FontStyle.Bold)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Both menu items toggle the full provider list, showing it if hidden and hiding it if shown.
    ''' </summary>
    Private Sub tsmShowQuickListD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowQuickListD.Click
        Try
            ShowFullList(Not pnlProviders.Visible)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmShowDropList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowDropList.Click
        Try
            ShowFullList(Not pnlProviders.Visible)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog is made topmost only when the mini window is, so it is not hidden behind it, and
    ''' TopMost is cleared once the dialog closes.
    ''' </summary>
    Private Sub tsmGroupMembersD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGroupMembersD.Click
        Try
            If lvwGroups.SelectedItems.Count = 0 Then Exit Sub
            With frmGroupMembers
                .ShowProviders(DirectCast(lvwGroups.SelectedItems(0).Tag, ProviderGroup))
                .TopMost = bMiniTopmost
                .ShowDialog()
                .TopMost = False
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmGroupMembersQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGroupMembersQ.Click
        Try
            With frmGroupMembers
                ' Same as the list version, but takes the group from the quick-list combo box.
                .ShowProviders(DirectCast(cboQuickList.SelectedItem, ProviderGroup))
                .TopMost = bMiniTopmost
                .ShowDialog()
                .TopMost = False
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmEditGroupD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEditGroupD.Click
        Try
            If lvwGroups.SelectedItems.Count > 0 Then
                Dim pgTemp As ProviderGroup = DirectCast(lvwGroups.SelectedItems(0).Tag, ProviderGroup)
                EditProviderGroup(pgTemp)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmEditGroupQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEditGroupQ.Click
        Try
            If Not cboQuickList.SelectedItem Is Nothing Then
                Dim pgTemp As ProviderGroup = DirectCast(cboQuickList.SelectedItem, ProviderGroup)
                EditProviderGroup(pgTemp)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmNewGroupClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAddGroupD.Click, tsmNewGroupQ.Click
        Try
            ' When the full provider list is showing, the new group is started with the selected
            ' category; otherwise no category is passed.
            If pnlProviders.Visible Then
                AddProviderGroup(tscCategories.SelectedItem.ToString)
            Else
                AddProviderGroup(Nothing)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The group is taken from the list or the quick list, depending on which panel is visible.
    ''' After confirmation it is removed by name, saved, and trimmed from both this form's and the
    ''' main form's quick list so neither still offers it.
    ''' </summary>
    Private Sub tsmDeleteGroupQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDeleteGroupQ.Click, tsmDeleteGroupD.Click
        Dim pgTarget As ProviderGroup = Nothing, sGroupName As String = ""
        Try
            If pnlProviders.Visible Then
                If lvwGroups.SelectedItems.Count > 0 Then pgTarget = DirectCast(lvwGroups.SelectedItems(0).Tag, ProviderGroup)
            Else
                If Not cboQuickList.SelectedItem Is Nothing Then pgTarget = DirectCast(cboQuickList.SelectedItem, ProviderGroup)
            End If
            If pgTarget Is Nothing Then
                MsgBox("No Search Group is selected")
            Else
                sGroupName = pgTarget.Name
                If MsgBox("Delete Search Group: " & sGroupName & "?", MsgBoxStyle.YesNo, "Confirm Search Group Deletion") = MsgBoxResult.Yes Then
                    MyProviderGroups.Remove(sGroupName)
                    SaveProviderGroups()
                    With frmSelvaDor
                        TrimQuickList(.cboQuickList, sGroupName)
                    End With
                    TrimQuickList(cboQuickList, sGroupName)
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Class
