' Menu and toolbar handlers of the main search form. SavedSearchEntry checks the current search
' mode's inputs and packs them into a cache entry. The search-list handlers keep the results combo
' and the cache folder's .xml files in step, and selecting an entry runs RestoreSearchCachEntry to
' rebuild the search and its provider tabs. Find, ExtendedFind and ProviderTabIndex search the
' results text, moving from tab to tab when the search is not limited to the current one. While a
' web view is showing, Find and Select All go to the browser instead.
#Region " Imports "

Imports System.Diagnostics
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Xml
Imports UrlLib.Url
Imports ParseLib.Parse
Imports SelvaDor.Classes
Imports SelvaDor.Data
Imports SelvaDor.Globals
Imports SelvaDor.Runtime
Imports Microsoft.VisualBasic


Imports System.Resources


#End Region

Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Controls "

#End Region

    ''' <summary>
    ''' Checks the inputs of the current search mode and builds a SearchCacheEntry from them. It
    ''' returns Nothing when a required box is empty, when an advanced search is not on a meta
    ''' group, or when anything throws, so callers must test for Nothing. In Search-o-Matic mode it
    ''' also replaces CurrentGroupMain with a fresh RandomProviders group and shows the progress
    ''' panel.
    ''' </summary>
    Private Function SavedSearchEntry() As SearchCacheEntry
        Dim Entry As New SearchCacheEntry
        Try
            If SearchModeMain = SearchModes.SM_SIMPLE Or SearchModeMain = SearchModes.SM_MATIC Then
                ' Comparing with Nothing treats Nothing as an empty string, so a blank or
                ' whitespace-only target is rejected. Search-o-Matic's target is in its own box.
                If Trim(IIf(SearchModeMain = SearchModes.SM_MATIC, cboSearchMatic.Text, cboSearchFor.Text)) = Nothing Then
                    MsgBox("Please enter a Search Target")
                    Return Nothing
                End If
            Else
                If SearchModeMain = SearchModes.SM_ADVANCED Then
                    If Not GroupIsMeta(CurrentGroupMain) Then
                        MsgBox("Advanced Searches can only be saved with the MetaSearch Groups")
                        Return Nothing
                    End If
                    ' The three trimmed boxes are joined before the test, so the message appears
                    ' only when all of them are blank; text in any one of them is enough.
                    If Trim(cboAllWords.Text) & Trim(cboAnyWords.Text) & Trim(cboExactPhrase.Text) = Nothing Then
                        MsgBox("Please enter a Search Target (All Words, Exact Phrase, or Any Words)")
                        Return Nothing
                    End If
                ElseIf SearchModeMain = SearchModes.SM_HYBRID Then
                    If Trim(cboSearchHybrid.Text) = Nothing Then
                        MsgBox("Please enter a Search Target")
                        Return Nothing
                    End If
                Else
                    ' Form mode needs at least one term in the search form's panel, as gathered by
                    ' FormSearchTerms.
                    If FormSearchTerms(pnlSearchForm) = Nothing Then
                        MsgBox("No search terms have been entered.")
                        Return Nothing
                    End If
                End If
            End If
            If SearchModeMain = SearchModes.SM_SIMPLE Then
                Entry.Init(GroupIsMeta(CurrentGroupMain), CurrentGroupMain.Name, cboSearchFor.Text)
            ElseIf SearchModeMain = SearchModes.SM_HYBRID Then
                ' A hybrid search is saved as its meta phase: the meta group and the target.
                Entry.Init(GroupIsMeta(cboHybridMeta.SelectedItem), cboHybridMeta.Text, cboSearchHybrid.Text)
            Else
                If SearchModeMain = SearchModes.SM_ADVANCED Then
                    BuildAdvancedParamCollection()
                    Entry.Init(CurrentGroupMain.Name, AdvancedParams)
                Else
                    If SearchModeMain = SearchModes.SM_FORM Then
                        Dim Providers As New Collection
                        ' Only the first pane's URLs are offered, and only those whose provider is
                        ' checked are stored in the entry, by name.
                        For Each U As SearchForms.URLEntry In CurrentSearchForm.Panes(1).URLs
                            If ProviderChecked(U.Name) Then
                                Providers.Add(U.Name)
                            End If
                        Next
                        Entry.Init(CurrentSearchForm.Name, Providers, FormSearchTermCollection(pnlSearchForm))
                    Else
                        ' The random group takes the place of the current group before the entry
                        ' is built, so the entry records that group's name and meta flag.
                        CurrentGroupMain = RandomProviders(updProviders.Value)
                        pnlProgress.Visible = True
                        Entry.Init(GroupIsMeta(CurrentGroupMain), CurrentGroupMain.Name, cboSearchMatic.Text)
                    End If
                End If
            End If
            Return Entry
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

#Region " Help Menu Handlers "

    Private Sub tsmCheckForUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCheckForUpdates.Click
        Try
            ' The update dialog opens only when Init(False) reports that it has something to show.
            Dim f As frmUpdate = frmUpdate
            If f.Init(False) Then
                f.ShowDialog()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmHelp.Click
        Try
            ' Opens the compiled help file in the application folder through the shell's file
            ' association.
            Process.Start(sAppPath & "SelvaDor.chm")
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAbout.Click
        Try
            abMain.Init()
            abMain.ShowDialog()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmRegisterSelvaDor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRegisterSelvaDor.Click
        Try
            ' The thank-you message shows only if the license check passes after installing, and a
            ' failed check stays silent here.
            InstallLicense()
            If CheckLicense(True) Then
                MsgBox("Thank you - your copy of SelvaDor is now registered")
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmVisitSelvaDorSoftware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmVisitSelvaDorSoftware.Click
        Try
            ' Hands the site address to TakeDefaultAction rather than opening the browser
            ' directly.
            TakeDefaultAction(True, "http://www.vendor.example", False)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region " File Menu Handlers "

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Try
            ' Saves before closing so the state is stored before the startup form, rather than
            ' this one, is closed.
            SaveOnExit()
            frmStartup.Close()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region " Edit Menu Handlers "

    ''' <summary>
    ''' Handles both the menu copy item and the second copy item.
    ''' </summary>
    Private Sub tsmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCopy.Click, tsmCopyE.Click
        Try
            CopyEntryToClipboard()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFind.Click
        Try
            If BrowserShowing() Then
                WebFind()
            Else
                ' The find window is moved and its choices reset only when it last served another
                ' host, so a position the user gave it on the results is kept.
                If CurrentFindHost <> FindHosts.FH_RESULTS Then
                    CurrentFindHost = FindHosts.FH_RESULTS
                    frmFind.Location = ResultsFindLocation
                    frmFind.SetSearchChoices(FindHosts.FH_RESULTS)
                End If
                If Not frmFind.Visible Then
                    ' Shown modeless, so the user can keep working in the results while it is
                    ' open.
                    frmFind.Show()
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFindNext.Click
        Try
            If BrowserShowing() Then
                WebFind()
            Else
                With frmFind
                    Dim sTarget As String = Trim(.cboTarget.Text)
                    ' With no target yet, the find window opens modally so that one can be
                    ' entered; a window already visible is left alone.
                    If sTarget = Nothing Then
                        If Not .Visible Then
                            .ShowDialog(Me)
                        End If
                    Else
                        ' The search starts one character past the end of the current selection,
                        ' so a match at 10 with length 4 makes the next search start at 15.
                        Find(sTarget, rtfResults.SelectionStart + rtfResults.SelectionLength + 1, .chkMatchCase.Checked, .chkWholeWord.Checked)
                    End If
                End With
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Sets bWebFindShowing and asks the current browser to open its own find prompt; without a
    ''' browser nothing happens.
    ''' </summary>
    Private Sub WebFind()
        Try
            Dim Browser As WebBrowser = CurrentBrowser()
            If Browser IsNot Nothing Then
                bWebFindShowing = True
                Browser.ActiveXInstance.ExecWB(Exec.OLECMDID_FIND, ExecOpt.OLECMDEXECOPT_PROMPTUSER)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Searches the results text and returns the match position, or -1. A Start of -1 searches the
    ''' whole text; any other Start searches from there to the end. When nothing is found and
    ''' frmFind's Where choice is not the first one, the search goes on through later tabs via
    ''' ExtendedFind.
    ''' </summary>
    Public Function Find(ByVal Target As String, Optional ByVal Start As Integer = -1, Optional ByVal MatchCase As Boolean = False, Optional ByVal WholeWord As Boolean = False) As Integer
        Dim Found As Integer = -1
        Dim Options As Windows.Forms.RichTextBoxFinds = RichTextBoxFinds.None
        Dim WhereIndex As Int16 = frmFind.cboWhere.SelectedIndex
        Dim ProviderIndex As Int16
        Try
            ' The RichTextBoxFinds values are single flags, so adding them gives the same result
            ' as combining them with Or.
            If MatchCase Then Options += RichTextBoxFinds.MatchCase
            If WholeWord Then Options += RichTextBoxFinds.WholeWord
            ' The active tab's 1-based place in AllTabs decides whether there is a next tab to go
            ' on to.
            ProviderIndex = ProviderTabIndex(ActiveTab)
            If Start <> -1 Then
                If Start < rtfResults.TextLength Then
                    Found = rtfResults.Find(Target, Start, Options)
                Else
                    ' A start at or past the end ends the search at once when limited to the
                    ' current tab, or when the second choice is set and this is the last tab.
                    ' Otherwise Found stays -1 and the search moves on.
                    Select Case WhereIndex
                        Case 0
                            Return -1
                        Case 1
                            If ProviderIndex >= AllTabs.Count Then
                                Return -1   'when searching to last tab, at the end of text there is no next tab
                            End If
                    End Select
                End If
            Else
                Found = rtfResults.Find(Target, Options)
            End If
            ' Found keeps its default of -1 when the start was past the end. With the search
            ' not limited to the current tab, that case moves on to the next tab.
            If WhereIndex = 0 Or Found <> -1 Then
                If Found <> -1 Then rtfResults.Select(Found, Len(Target)) 'Mono's Find leaves the match unselected
                Return Found
            Else
                ' With 5 tabs and tab 3 active, a miss goes on from tab 4; on tab 5 it returns -1.
                If ProviderIndex < AllTabs.Count Then
                    Return ExtendedFind(Target, CShort(ProviderIndex + 1), MatchCase, WholeWord)
                Else
                    Return -1
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Walks AllTabs from StartTab to the last tab, building each tab's results into an off-screen
    ''' RichTextBox and searching there. On the first tab holding the target it switches to that
    ''' tab, searches the visible results from the top and selects the match. The returned position
    ''' is within that tab's text.
    ''' </summary>
    Public Function ExtendedFind(ByVal Target As String, ByVal StartTab As Int16, Optional ByVal MatchCase As Boolean = False, Optional ByVal WholeWord As Boolean = False) As Integer
        Dim Options As RichTextBoxFinds = RichTextBoxFinds.None
        Dim I As Int16
        Dim HoldResults As New RichTextBox
        I = StartTab
        Try
            If MatchCase Then Options += RichTextBoxFinds.MatchCase
            If WholeWord Then Options += RichTextBoxFinds.WholeWord
            Do While I <= AllTabs.Count
                Debug.WriteLine("Searching: " & AllTabs(I).Name)
                ' Building into HoldResults lets each tab be tested without showing it; only the
                ' tab with a hit is changed to.
                BuildMetaProviderResults("ExtendedFind", AllTabs(I).Name, HoldResults)
                If HoldResults.Find(Target, Options) <> -1 Then
                    Debug.WriteLine("Found target in " & CStr(I))
                    ChangeToTab(AllTabs(I))
                    ' The search is repeated on the visible box because positions in the
                    ' off-screen copy are not used.
                    Dim Found As Integer = rtfResults.Find(Target, Options)
                    If Found <> -1 Then rtfResults.Select(Found, Len(Target)) 'Mono's Find leaves the match unselected
                    Return Found
                End If
                I += 1
            Loop
            HoldResults.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return -1
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Returns the 1-based place of the tab with this name in AllTabs, or -1 when no tab has that
    ''' name.
    ''' </summary>
    Private Function ProviderTabIndex(ByVal ProviderName As String) As Int16
        Dim I As Int16
        Dim T As Tab
        Try
            For I = 1 To AllTabs.Count
                T = AllTabs.Item(I)
                If T.Name = ProviderName Then
                    Return I
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return -1
    End Function

    Private Sub tsmSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSelectAll.Click
        Try
            If BrowserShowing() Then
                Dim Browser As WebBrowser = CurrentBrowser()
                If Browser IsNot Nothing Then
                    ' In the browser, Select All goes through the browser's own command with its
                    ' default behaviour.
                    Browser.ActiveXInstance.ExecWB(Exec.OLECMDID_SELECTALL, ExecOpt.OLECMDEXECOPT_DODEFAULT)
                End If
            Else
                rtfResults.SelectAll()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region " Search List Menu Handlers "

    ''' <summary>
    ''' Deletes the selected entry's cache file, if it exists, and removes the entry. The same index
    ''' is then selected, or the one before it when the last entry went: with 3 entries, removing
    ''' index 2 selects index 1. Changing the selection restores that entry through
    ''' tscSearches_SelectedIndexChanged.
    ''' </summary>
    Private Sub tsmRemoveResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemoveResults.Click
        Dim I As Int16 = tscSearches.SelectedIndex
        Try
            If I > -1 Then
                Dim s As String = tscSearches.SelectedItem & ".xml"
                If Dir(sCachePath & s) <> Nothing Then
                    Kill(sCachePath & s)
                End If
                tscSearches.Items.RemoveAt(I)
                If tscSearches.Items.Count = 0 Then
                    ' With no entries left, the provider tabs are cleared since nothing remains to
                    ' restore.
                    ClearProviderTabs("tsmRemoveResults_Click")
                Else
                    If I < tscSearches.Items.Count Then
                        tscSearches.SelectedIndex = I
                    Else
                        tscSearches.SelectedIndex = I - 1
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmClearResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClearResults.Click
        Dim Entry As FileInfo
        Try
            ' Deletes every .xml file in the cache folder, including any not shown in the list,
            ' and then clears the tabs.
            If MsgBox("Clear all Search Results?", MsgBoxStyle.YesNo, "Confirm Result List Reset") = MsgBoxResult.Yes Then
                tscSearches.Items.Clear()
                tscSearches.Text = Nothing
                Dim ThisDir As New DirectoryInfo(sCachePath)
                For Each Entry In ThisDir.GetFiles("*.xml")
                    Entry.Delete()
                Next
                ClearProviderTabs("tsmClearResults_Click")
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the results list into the edit dialog with the same selection. After OK, files are
    ''' trimmed only when the number of entries changed.
    ''' </summary>
    Private Sub tsmEditResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEditResults.Click
        Dim I As Int16
        Try
            If tscSearches.Items.Count = 0 Then
                MsgBox("There are no Results entries to edit")
                Exit Sub
            End If
            With frmEditEntries
                .Text = "Edit Results List"
                .lstEntries.Items.Clear()
                For I = 0 To tscSearches.Items.Count - 1
                    .lstEntries.Items.Add(tscSearches.Items(I))
                Next
                .lstEntries.SelectedIndex = tscSearches.SelectedIndex
                If .ShowDialog = DialogResult.OK Then
                    If .lstEntries.Items.Count <> tscSearches.Items.Count Then
                        TrimResults()
                    End If
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes each cache file whose name, compared without case, matches no entry left in the edit
    ''' dialog with .xml added. It then reloads the list from the folder and selects the old index,
    ''' clamped to the last entry: an old index of 4 with 3 entries left selects index 2.
    ''' </summary>
    Private Sub TrimResults()
        Try
            Dim I As Int16 = tscSearches.SelectedIndex
            Dim DirInfo As New DirectoryInfo(sCachePath)
            For Each F As FileInfo In DirInfo.GetFiles("*.xml")
                Dim bFound As Boolean = False
                For J As Int16 = 0 To frmEditEntries.lstEntries.Items.Count - 1
                    If (UCase(frmEditEntries.lstEntries.Items(J)) & ".XML") = UCase(F.Name) Then
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then
                    If Dir(F.FullName) <> Nothing Then
                        Kill(F.FullName)
                    End If
                End If
            Next
            ' The list is rebuilt from the files left on disk rather than copied from the dialog.
            RestoreCacheList(False)
            If tscSearches.Items.Count = 0 Then
                ClearProviderTabs("TrimResults")
            Else
                tscSearches.SelectedIndex = Min(tscSearches.Items.Count - 1, I)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tscSearches_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscSearches.SelectedIndexChanged
        Try
            ' Skipped while an entry is being saved, so that adding the saved name to the list
            ' does not reload it.
            If Not bSavingCacheEntry Then
                Dim s As String = tscSearches.SelectedItem
                If s <> Nothing Then
                    RestoreSearchCachEntry(sCachePath & s & ".xml")
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the cache file into CurrentSearchEntry and puts its search back on screen. Simple and
    ''' advanced entries restore the mode, group and inputs only when bRestoringCache is not set.
    ''' Form entries always reload the form, its terms and its checked providers. Every mode then
    ''' either rebuilds the meta tabs and results, or clears the tabs.
    ''' </summary>
    Private Sub RestoreSearchCachEntry(ByVal FullName As String)
        Try
            ' Cleared first so that fields not present in the file do not carry over from the
            ' previous entry.
            CurrentSearchEntry.Clear()
            ReadSearchEntry(FullName, CurrentSearchEntry)
            If CurrentSearchEntry IsNot Nothing Then
                With CurrentSearchEntry
                    Select Case .SearchMode
                        Case SearchModes.SM_SIMPLE
                            If Not bRestoringCache Then
                                SetSearchMode(.SearchMode)
                                SetSearchGroup(.ProviderGroup)
                                SetCbo(cboSearchFor, .Target)
                            End If
                        Case SearchModes.SM_ADVANCED
                            If Not bRestoringCache Then
                                SetSearchMode(.SearchMode)
                                SetSearchGroup(.ProviderGroup)
                                RestoreAdvancedParamCollection(.AdvancedParams)
                            End If
                        Case SearchModes.SM_FORM
                            LoadForm(sFormsPath & .FormName & "\" & .FormName & ".xml")
                            RestoreFormSearchTermCollection(.FormTerms, pnlSearchForm)
                            ' The sites chosen are the ones the search was saved with.
                            For Each li As ListViewItem In frmChooseProviders.lvwProviders.Items
                                ' A provider is checked only when its name, in the second column,
                                ' is among those saved with the entry.
                                li.Checked = .Providers.Cast(Of String).Contains(li.SubItems(1).Text)
                            Next
                    End Select
                    If .Meta Then
                        tspViewMode.Enabled = True
                        ' Meta results show from the first tab, and the view-mode button is
                        ' enabled only for meta results.
                        FirstTab = 1
                        CurrentGroupMain = FindProviderGroup(.ProviderGroup, Nothing)
                        ' If the saved group no longer exists, no tabs are built and the previous
                        ' results stay.
                        If CurrentGroupMain IsNot Nothing Then
                            CreateProviderTabs("RestoreSearchCachEntry", True)
                            MakeDataViews(.MetaResults)
                            ShowResults("RestoreSearchCachEntry")
                        End If
                    Else
                        tspViewMode.Enabled = False
                        ClearProviderTabs("RestoreSearchCachEntry")
                    End If
                End With
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Puts each saved advanced parameter, looked up by key, back into its combo. A key missing
    ''' from the collection throws, so the boxes after it keep their current text and the error is
    ''' logged.
    ''' </summary>
    Private Sub RestoreAdvancedParamCollection(ByVal AdvancedParams As Collection)
        Try
            SetCbo(cboAge, AdvancedParams.Item("Age"))
            SetCbo(cboAllWords, AdvancedParams.Item("AllWords"))
            SetCbo(cboAnyWords, AdvancedParams.Item("AnyWords"))
            SetCbo(cboContent, AdvancedParams.Item("Content"))
            SetCbo(cboDomain, AdvancedParams.Item("Domain"))
            SetCbo(cboExactPhrase, AdvancedParams.Item("ExactPhrase"))
            SetCbo(cboFormat, AdvancedParams.Item("Format"))
            SetCbo(cboLanguage, AdvancedParams.Item("Language"))
            SetCbo(cboLinksTo, AdvancedParams.Item("LinksTo"))
            SetCbo(cboLocation, AdvancedParams.Item("Location"))
            SetCbo(cboNotWords, AdvancedParams.Item("NotWords"))
            SetCbo(cboRegion, AdvancedParams.Item("Region"))
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Each click moves on to the next view: text to ads, ads to web, web back to text.
    ''' </summary>
    Private Sub tspViewMode_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tspViewMode.ButtonClick
        Try
            Select Case ResultView
                Case ResultViews.RV_TEXT
                    SetViewMode(ResultViews.RV_ADS)
                Case ResultViews.RV_ADS
                    SetViewMode(ResultViews.RV_WEB)
                Case ResultViews.RV_WEB
                    SetViewMode(ResultViews.RV_TEXT)
            End Select
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmViewText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewText.Click
        Try
            SetViewMode(ResultViews.RV_TEXT)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

End Class
