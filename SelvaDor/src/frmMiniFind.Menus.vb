' Menu, toolbar, combo-box and search-button handlers for the mini find window. Most handlers wrap
' their work in Try/Catch and pass any exception to LogError, so a failing click is logged rather
' than raised. Modal tool dialogs are reused default instances from My.Forms: each gets TopMost
' from bMiniTopmost before ShowDialog and has it reset to False afterwards. The search dialogs
' also swap SearchModeMini for the duration of the modal call and put the old mode back when it
' returns. Edits to search-target and advanced combos are applied to the matching combos on
' frmSelvaDor as well, so both windows keep the same lists. Search buttons on tsUser get their
' handlers at run time: a right-click opens the button's editor menu, and leaf items restore a
' saved search.
Partial Public Class frmMiniFind
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' The simple and advanced menu items only forward the chosen mode to SetSearchMode.
  ''' </summary>
  Private Sub tsmSearchModeSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSearchModeSimple.Click

    Try

      SetSearchMode(SEARCHMODES.SM_SIMPLE)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmSearchModeAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSearchModeAdvanced.Click

    Try

      SetSearchMode(SEARCHMODES.SM_ADVANCED)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmSearchModeHybrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSearchModeHybrid.Click

    Dim SaveSearchMode As SEARCHMODES
    Dim frm As frmSearchHybrid

    Try

      ' The mini form gives up TopMost so the modal dialog, which takes its own TopMost from
      ' bMiniTopmost, can sit above it.
      If Me.TopMost Then Me.TopMost = False
      frm = My.Forms.frmSearchHybrid
      frm.TopMost = bMiniTopmost
      ' SearchModeMini reads SM_HYBRID only while the dialog is open, because ShowDialog blocks
      ' until it closes and the saved mode is then put back.
      SaveSearchMode = SearchModeMini
      SearchModeMini = SEARCHMODES.SM_HYBRID
      frm.ShowDialog()
      SearchModeMini = SaveSearchMode
      frm.TopMost = False
      frm = Nothing

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmSearchOMatic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSearchOMatic.Click

    Dim SaveSearchMode As SEARCHMODES
    Dim frm As frmSearchOMatic

    Try

      ' Same pattern as the hybrid dialog, with SM_MATIC as the temporary mode.
      If Me.TopMost Then Me.TopMost = False
      frm = My.Forms.frmSearchOMatic
      frm.TopMost = bMiniTopmost
      SaveSearchMode = SearchModeMini
      SearchModeMini = SEARCHMODES.SM_MATIC
      frm.ShowDialog()
      SearchModeMini = SaveSearchMode
      frm.TopMost = False
      frm = Nothing

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  ''' <summary>
  ''' Has no Handles clause, so it runs only for menu items wired to it with AddHandler. The
  ''' sender's Tag carries the path of a search form file.
  ''' </summary>
  Private Sub FormLoadClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Dim mi As ToolStripMenuItem
    Dim ds As New System.Data.DataSet

    ' The sender must be a ToolStripMenuItem; this cast sits before the Try.
    mi = DirectCast(sender, ToolStripMenuItem)

    Try

    ' Items without a Tag do nothing.
    If mi.Tag IsNot Nothing Then LoadForm(CStr(mi.Tag))

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  ''' <summary>
  ''' Reads the file into a DataSet as XML and converts it into the shared CurrentSearchForm. It
  ''' then shows that form modally in frmCustom, with SearchModeMini set to SM_FORM until the dialog
  ''' closes.
  ''' </summary>
  Private Sub LoadForm(ByVal FormName As String)

    Dim ds As New System.Data.DataSet

    Try

      ' Dir yields no name when the file is absent, so a missing file is skipped without a
      ' message.
      If Dir(FormName) <> Nothing Then

        ds.ReadXml(FormName)

        CurrentSearchForm = SearchForms.DataSetToSearchForm(ds)

        Dim sm As SEARCHMODES = SearchModeMini
        SearchModeMini = SEARCHMODES.SM_FORM
        My.Forms.frmCustom.Init(CurrentSearchForm)
        ' frmCustom copies this window's current TopMost rather than bMiniTopmost, unlike the
        ' other dialogs.
        My.Forms.frmCustom.TopMost = TopMost
        My.Forms.frmCustom.ShowDialog()
        SearchModeMini = sm

      End If

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  ''' <summary>
  ''' Each browser item passes exactly one True flag, in the order Explorer, FireFox, Opera, Flock,
  ''' Chrome, User. SetResultsOutput therefore checks that item alone and picks its browser.
  ''' </summary>
  Private Sub tsmResultsExplorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmResultsExplorer.Click

    Try

      SetResultsOutput(True, False, False, False, False, False)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmResultsFireFox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmResultsFireFox.Click

    Try

      SetResultsOutput(False, True, False, False, False, False)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmResultsOpera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmResultsOpera.Click

    Try

      SetResultsOutput(False, False, True, False, False, False)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmResultsFlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmResultsFlock.Click

    Try

      SetResultsOutput(False, False, False, True, False, False)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmResultsChrome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmResultsChrome.Click

    Try

      SetResultsOutput(False, False, False, False, True, False)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmResultsUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmResultsUser.Click

    Try

      SetResultsOutput(False, False, False, False, False, True)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmWinScrapBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmScrapBook.Click

    Dim wi As WindowInfo

    Try

      ' Toggles the scrapbook by reading its current Visible state from WindowInfos and asking for
      ' the opposite.
      wi = WindowInfos(WINDOWIDS.WN_SCRAPBOOK)
      SetScrapbookWindow(Not wi.Visible)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  ''' <summary>
  ''' Check marks copy the flags directly, but ResultsDest takes the first True flag in parameter
  ''' order, and all False falls through to BT_USER. For example, (False, True, False, False, False,
  ''' True) checks both FireFox and User, yet sets BT_FIREFOX.
  ''' </summary>
  Public Sub SetResultsOutput(ByVal Explorer As Boolean, _
                              ByVal FireFox As Boolean, _
                              ByVal Opera As Boolean, _
                              ByVal Flock As Boolean, _
                              ByVal Chrome As Boolean, _
                              ByVal User As Boolean)

    Try

      tsmResultsExplorer.Checked = Explorer
      tsmResultsFireFox.Checked = FireFox
      tsmResultsOpera.Checked = Opera
      tsmResultsFlock.Checked = Flock
      tsmResultsChrome.Checked = Chrome
      tsmResultsUser.Checked = User

      If Explorer Then

        ResultsDest = BROWSERTYPES.BT_EXPLORER

      ElseIf FireFox Then

        ResultsDest = BROWSERTYPES.BT_FIREFOX

      ElseIf Opera Then

        ResultsDest = BROWSERTYPES.BT_OPERA

      ElseIf Flock Then

        ResultsDest = BROWSERTYPES.BT_FLOCK

      ElseIf Chrome Then

        ResultsDest = BROWSERTYPES.BT_CHROME

      Else

        ResultsDest = BROWSERTYPES.BT_USER

      End If

      ' VB's And does not short-circuit, so BrowserReady is called even outside mini mode. A
      ' browser is launched only when the form is in mini mode and not ready.
      If (FormMode = FORMMODES.FM_MINI) And (Not BrowserReady()) Then LaunchBrowser()

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmMainMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmMainMode.Click

    Try

      ' Any running search is stopped before the window switches to main mode.
      StopSearch()
      SetFormMode(FORMMODES.FM_MAIN)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmSiteRank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSiteRank.Click

    Try

      With My.Forms.frmSiteRank

        ' The folder tree and both meta-search lists are refilled before every showing, because
        ' My.Forms hands back the same instance each time.
        ListSearchFolders(sSearchesPath, .tvwFolders)
        .ShowCachedMetaSearches()
        .ShowSavedMetaSearches()

        .TopMost = bMiniTopmost
        .ShowDialog()
        ' TopMost is cleared after the dialog closes, so the reused instance does not stay on top
        ' when shown from elsewhere.
        .TopMost = False

      End With

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmScriptBuilder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmScriptBuilder.Click

    Try

      With My.Forms.frmScriptBuilder

        ' Init runs before each showing of the reused builder instance.
        .Init()
        .TopMost = bMiniTopmost
        .ShowDialog()
        .TopMost = False

      End With

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOptions.Click

    Try

      With My.Forms.frmOptions

        .TopMost = bMiniTopmost
        ' ShowOptions loads the current settings into the dialog before it is shown modally.
        .ShowOptions()
        .ShowDialog()
        .TopMost = False

      End With

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmSetPageSizes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSetPageSizes.Click

    Dim pg As ProviderGroup
    Dim pge As ProviderGroupEntry
    Dim pge_prov As ProviderGroupEntry
    Dim prov As Provider

    Try

      ' The action works only when results go to Internet Explorer; otherwise the user is told so
      ' and nothing runs.
      If ResultsDest <> BROWSERTYPES.BT_EXPLORER Then

        MsgBox("Your results browser must be set to Internet Explorer, or this action will have no effect." & vbNewLine & "(You can also access this command from Standard Mode regardless of your browser settings.)")
        Return

      End If

      ' Runs the provider group named "Set Page Sizes". If no such group is found, the loop below
      ' fails and the error is logged.
      pg = FindProviderGroup("Set Page Sizes", Nothing)
      CurrentGroup = pg
      CurrentGroupMini = CurrentGroup
      tmrGroup.Interval = WebLaunchDelay

      ShowProgressPanel()

      ' Completion counters, GroupIndex and GroupTarget are reset so this run starts from zero,
      ' with an empty target.
      CurrentGroupMini.Completed = 0
      ActiveGroup.Providers.Clear()
      ActiveGroup.Completed = 0

      GroupIndex = 0
      GroupTarget = ""

      For Each pge_prov In CurrentGroupMini.Providers

        ' Entries whose provider name no longer resolves are left out of ActiveGroup.
        prov = FindProvider(pge_prov.ProviderName)

        If prov IsNot Nothing Then

          ' The entry is copied, so overwriting pge.URL leaves the stored group entry's URL
          ' unchanged.
          pge = New ProviderGroupEntry(pge_prov.ProviderName, pge_prov.URL)

          ' The start URL is prepared with an empty target, matching the empty GroupTarget.
          pge.URL = PrepURL(prov.StartURL, "", prov)
          InitProvider(prov, pge.URL)
          ActiveGroup.Providers.Add(pge, pge.ProviderName, Nothing, Nothing)

        End If


      Next pge_prov

      ' Work continues on tmrGroup ticks, which are WebLaunchDelay apart.
      tmrGroup.Start()

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbExit.Click

    ' The X saves as File > Exit does, unless Fast (no save) Exit on X-Click is set.
    If Not bFastExit Then SaveOnExit()
    frmStartup.Close()

  End Sub

  Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click

    Try

      ' With no search group selected, the click does nothing.
      If SearchGroupSelected Then StartSearch()

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub btnStopSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopSearch.Click

    Try

      ' The search is wrapped up and stopped before the results pages are built.
      WrapUpSearch()
      StopSearch()
      CreateWebResultsPages()

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub lvwGroups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwGroups.SelectedIndexChanged

    Try

      ' A ListView also raises this event when an item is deselected, so the count check skips the
      ' moment when nothing is selected.
      If lvwGroups.SelectedItems.Count > 0 Then

        DataAdvanced.FillAdvancedCombos(lvwGroups.SelectedItems(0).Tag)

      End If

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub lvwGroups_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwGroups.DoubleClick

    Try

      If lvwGroups.SelectedItems.Count > 0 Then

        ' The Tag is used late-bound, so its object must expose Name. The group is added to both
        ' windows' quick lists only if neither list already has it by that name, and it is then
        ' selected in both.
        If InCbo(cboQuickList, lvwGroups.SelectedItems(0).Tag.Name) = False Then

          cboQuickList.Items.Add(lvwGroups.SelectedItems(0).Tag)
          frmSelvaDor.cboQuickList.Items.Add(lvwGroups.SelectedItems(0).Tag)
            SetCbo(cboQuickList, lvwGroups.SelectedItems(0).Tag.Name)
            SetCbo(frmSelvaDor.cboQuickList, lvwGroups.SelectedItems(0).Tag.Name)

        End If

      End If

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmRemoveTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemoveTarget.Click

    Dim index As Short

    ' The index is read before the first removal, so the frmSelvaDor combo loses the same position
    ' even if removing from this combo shifts its SelectedIndex.
    index = cboSearchFor.SelectedIndex

    Try

      RemoveComboEntry(cboSearchFor, cboSearchFor.SelectedIndex)
      RemoveComboEntry(frmSelvaDor.cboSearchFor, index)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmClearTargets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClearTargets.Click

    Try

      ' Clears this combo and the matching combo on frmSelvaDor together.
      ClearComboEntries("Search Targets", cboSearchFor, frmSelvaDor.cboSearchFor)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmEditTargets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEditTargets.Click

    Try

      ' Edits both combos together.
      EditComboEntries(cboSearchFor, frmSelvaDor.cboSearchFor)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Public Sub AddAllSearchButtonHandlers()

    Dim mi As ToolStripDropDownButton

    Try

      ' The loop variable is typed ToolStripDropDownButton, so any other item type in tsUser fails
      ' the cast and ends the loop through the Catch. Only buttons tagged with a SearchButton get
      ' handlers.
      For Each mi In tsUser.Items

        If mi.Tag IsNot Nothing AndAlso TypeOf mi.Tag Is SearchButton Then AddSearchButtonHandlers(mi)

      Next mi

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub AddSearchButtonHandlers(ByRef ToolButton As ToolStripDropDownButton)

    Try

      ' MouseUp opens the button's context menu on right-click; its drop-down items get click
      ' handlers next.
      AddHandler ToolButton.MouseUp, AddressOf SearchButtonMouseUp
      AddSearchButtonItemHandlers(ToolButton.DropDownItems)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub AddSearchButtonItemHandlers(ByVal MenuItems As ToolStripItemCollection)

    Dim tsmi As ToolStripMenuItem
    Dim sbi As SearchButtonItem

    Try

      ' Each entry must be a ToolStripMenuItem tagged with a SearchButtonItem. Items of type
      ' IT_FIRST get the click handler, and any other item is treated as a submenu and searched
      ' recursively.
      For Each tsmi In MenuItems

        sbi = tsmi.Tag

        If sbi.ItemType = SearchButtonItem.ItemTypes.IT_FIRST Then

          AddHandler tsmi.Click, AddressOf SearchButtonItemClick

        Else

          AddSearchButtonItemHandlers(tsmi.DropDownItems)

        End If

      Next tsmi

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub AdvancedSearchCboMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cboAllWords.MouseDown, _
                                                                                                            cboAnyWords.MouseDown, _
                                                                                                            cboExactPhrase.MouseDown, _
                                                                                                            cboNotWords.MouseDown, _
                                                                                                            cboDomain.MouseDown, _
                                                                                                            cboLinksTo.MouseDown


    ' Remembers which advanced combo was right-clicked, so the shared Remove, Clear and Edit menu
    ' handlers know which combo to act on.
    If e.Button = Windows.Forms.MouseButtons.Right Then MenuCombo = DirectCast(sender, System.Windows.Forms.ComboBox)

  End Sub

  ''' <summary>
  ''' Maps a combo Tag key to the matching advanced combo; unknown keys return Nothing. The Remove,
  ''' Clear and Edit handlers pass MenuCombo.Tag to the same-named method on frmSelvaDor to find the
  ''' mirror combo.
  ''' </summary>
  Public Function AdvancedCombo(ByVal Tag As String) As ComboBox

    Try

      Select Case Tag

        Case "All" : Return Me.cboAllWords
        Case "Any" : Return Me.cboAnyWords
        Case "Exact" : Return Me.cboExactPhrase
        Case "Not" : Return Me.cboNotWords
        Case "Domain" : Return Me.cboDomain
        Case "Links" : Return Me.cboLinksTo

      End Select

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

      Return Nothing

  End Function

  Private Sub tsmRemoveAdv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemoveAdv.Click

    Dim cbo As ComboBox
    Dim index As Short

    Try

      ' The index is taken before removal, so the same position is then removed from frmSelvaDor's
      ' combo found by the Tag.
      index = MenuCombo.SelectedIndex
      RemoveComboEntry(MenuCombo, index)

      cbo = frmSelvaDor.AdvancedCombo(MenuCombo.Tag)
      RemoveComboEntry(cbo, index)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmClearAdv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClearAdv.Click

    Dim cbo As ComboBox

    Try

      ' Both the right-clicked combo and its frmSelvaDor counterpart are cleared in one call.
      cbo = frmSelvaDor.AdvancedCombo(MenuCombo.Tag)
      ClearComboEntries("Entries", MenuCombo, cbo)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmEditAdv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEditAdv.Click

    Dim cbo As ComboBox

    Try

      cbo = frmSelvaDor.AdvancedCombo(MenuCombo.Tag)
      EditComboEntries(MenuCombo, cbo)

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub SearchButtonMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    Dim tsb As ToolStripDropDownButton

    tsb = DirectCast(sender, ToolStripDropDownButton)

    Try

      If e.Button = Windows.Forms.MouseButtons.Right Then

        SelectedSearchButton = tsb

        ' The menu opens at the button's left edge, at a Y equal to its height, which is the
        ' button's bottom edge when it sits at the top of the strip.
        cmsSearchButton.Show(tsb.Owner, New Point(tsb.Bounds.Left, tsb.Bounds.Height))

      End If

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tsmEditSearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEditSearchButton.Click

    Try

      With My.Forms.frmSearchButton

        .ShowButton(SelectedSearchButton.Tag)
        ' The editor opens just below the mini window.
        .Location = New Point(Me.Left, Me.Top + Me.Height)
        .TopMost = bMiniTopmost

        If .ShowDialog() = Windows.Forms.DialogResult.OK Then

          ' On OK, every search button is saved; then the edited button's look and items are
          ' rebuilt. The rebuilt items carry no handlers, so handlers are attached again.
          SaveSearchButtons()
          SetSearchButtonAppearance(SelectedSearchButton.Tag, SelectedSearchButton)
          MakeSearchButtonItems(SelectedSearchButton.Tag, SelectedSearchButton)
          AddSearchButtonHandlers(SelectedSearchButton)

        End If

        .TopMost = False

      End With

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub SearchButtonItemClick(ByVal sender As Object, ByVal e As System.EventArgs)

    Dim tsmi As ToolStripMenuItem
    Dim sbi As SearchButtonItem

    tsmi = DirectCast(sender, ToolStripMenuItem)
    sbi = tsmi.Tag

    Try

      ' SearchName is a file path; if it is missing, the user is told how to reach the editor
      ' instead of the search being restored.
      If Dir(sbi.SearchName) = Nothing Then

        MsgBox("The Saved Search named by this Search Button Item cannot be found" & vbNewLine & "(Right-click the button to access the Search Button Editor)")

      Else

        RestoreSearchCacheEntry(sbi.SearchName, True)

      End If

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub tmrPreview_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrAutoComplete.Tick

    Try

      ' Acts as a one-shot timer: it stops on its first tick, so bAutoCompleteFlag stays True for
      ' only one interval after a selection change.
      tmrAutoComplete.Stop()
      bAutoCompleteFlag = False

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

  Private Sub cboSearchFor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSearchFor.SelectedIndexChanged

    Try

      ' The flag is raised before the timer starts, and the timer's tick clears it.
      bAutoCompleteFlag = True

      tmrAutoComplete.Start()

    Catch ex As Exception

      LogError(ex, Nothing, Nothing)

    End Try

  End Sub

End Class
