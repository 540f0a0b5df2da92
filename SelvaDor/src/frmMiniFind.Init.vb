' Builds and drives a compact search window that switches between a narrow simple layout and a
' wide advanced layout, and handles its menu commands. Init paints the background bitmaps.
' SetSearchMode and ShowFullList resize the window and slide its panels, keeping SearchModeMini in
' step. Saving runs SearchGroupSelected, which sets CurrentGroupMini, then SavedSearchEntry, which
' builds an entry from the controls, then SaveSearch, which writes it to an .xml file. Opening
' goes from OpenSearch to RestoreSearchCacheEntry, which applies the mode, the group and the
' fields in that order, and for meta entries also rebuilds the result pages.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml
Imports ParseLib
Imports UrlLib
Imports SelvaDor.Globals
Imports System.IO

Imports Infralution.Licensing
Imports System.Threading
Imports System.Security


Partial Public Class frmMiniFind
    Inherits System.Windows.Forms.Form

#Region " Initialize "

    Public Sub Init()

        Try

            ' The top bitmap is a fixed 578 pixels wide, wider than either layout (320 or 572), so
            ' one image serves both. Only PaintTop's second argument changes with the mode: 126 in
            ' simple and 378 in advanced, a difference of 252, the same shift that SetSearchMode
            ' applies to the panels.
            Dim bmBackground As New Bitmap(578, pnlTop.Height, Imaging.PixelFormat.Format24bppRgb)
            pbTop.Image = bmBackground
            PaintTop(pbTop, 126)

            Dim bmBackgroundMid As New Bitmap(pnlBottom.Width, pnlBottom.Height, Imaging.PixelFormat.Format24bppRgb)
            pbBottom.Image = bmBackgroundMid
            PaintMiddle(pbBottom)

            Dim bmBackgroundBot As New Bitmap(pnlProviderFilter.Width, pnlProviderFilter.Height, Imaging.PixelFormat.Format24bppRgb)
            pbProviderFilter.Image = bmBackgroundBot
            PaintBottom(pbProviderFilter)

            PaintImageUpper(mnuMain.BackgroundImage)
            PaintImageUpper(tsTopRight.BackgroundImage)
            PaintImageUpper(mnuAdvanced.BackgroundImage)

            PaintImageLower(btnSearch.BackgroundImage)
            PaintImageLower(tsUser.BackgroundImage)

            PaintImageUpper(tsProviders.BackgroundImage)

        Catch ex As Exception
            ' An exception in any paint call skips every paint call after it.
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The menu text is the form name and the Tag carries the file name for FormLoadClick to read.
    ''' Nothing checks for duplicates, so calling this twice with the same name adds two items.
    ''' </summary>
    Public Sub AddSearchForm(ByVal FormName As String, ByVal FileName As String)

        Try

            Dim tsmNew As New ToolStripMenuItem(FormName)
            tsmNew.Tag = FileName
            tsmSearchForms.DropDownItems.Add(tsmNew)

            AddHandler tsmNew.Click, New EventHandler(AddressOf FormLoadClick)

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the full group list from MyProviderGroups under the current category filter. It
    ''' selects the first row after sorting, so a non-empty list always has a selection for
    ''' SearchGroupSelected to read.
    ''' </summary>
    Public Sub ShowGroups()

        Try

            lvwGroups.Items.Clear()
            AddGroups(MyProviderGroups)

            SortListView(lvwGroups, 0, False)
            If lvwGroups.Items.Count > 0 Then lvwGroups.Items(0).Selected = True

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Each row's Tag holds its ProviderGroup object, which SearchGroupSelected later takes as the
    ''' current group. If an error occurs partway through the loop, the list is left partly filled.
    ''' </summary>
    Private Sub AddGroups(ByVal Groups As Collection)

        Dim lviAdd As ListViewItem
        Dim pgGroup As ProviderGroup

        Try

            For Each pgGroup In Groups
                If CategoryMatches(tscCategories.SelectedItem, pgGroup) = True Then
                    lviAdd = lvwGroups.Items.Add(pgGroup.Name)
                    lviAdd.Tag = pgGroup
                End If

            Next

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Public Sub SetSearchMode(ByVal NewMode As SearchModes)

        Try

            ' The layout is rebuilt only when the mode actually changes. While bInitializing is
            ' set it is applied even if SearchModeMini already holds NewMode, so the first layout
            ' always gets drawn.
            If bInitializing = True Or NewMode <> SearchModeMini Then
                SearchModeMini = NewMode
                Me.SuspendLayout()

                Select Case NewMode
                    Case SearchModes.SM_SIMPLE
                        'Switch mode to simple

                        tsmSearchModeSimple.Checked = True
                        tsmSearchModeAdvanced.Checked = False

                        pnlAdvancedMenu.Visible = False
                        pnlAdvanced.Visible = False
                        pnlAdvancedLabel.Visible = False
                        btnAdvanced.Text = "×"

                        ' The heights used here (398 with providers, 98 simple, 140 advanced) must
                        ' match the ones ShowFullList uses, or the window will jump when the list
                        ' is toggled.
                        If pnlProviders.Visible = True Then
                            Me.Size = New System.Drawing.Size(320, 398)
                        Else
                            Me.Size = New System.Drawing.Size(320, 98)
                        End If

                        ' In simple mode the panels sit back at their narrow positions. Every
                        ' advanced position is exactly 252 pixels further right (for example
                        ' pnlTopRight moves from 295 to 547), so the two branches must stay in
                        ' step.
                        pnlTop.Width = 320
                        pnlTopRight.Left = 295
                        pnlMenu.Left = 3
                        PaintTop(pbTop, 126)

                        pnlCenter.Left = 2
                        pnlCenter.Width = 316
                        btnAdvanced.Left = 3

                        cboSearchFor.Left = 27
                        cboSearchFor.Width = 283

                        pnlBottom.Left = 0
                        pnlProviders.Left = 0

                        ' The window grows and shrinks on its left side so that its right edge
                        ' stays put. For example, with Left at 1000 and width 320 the right edge
                        ' is at 1320; switching to advanced gives Left 748 and width 572, and the
                        ' right edge is still 1320. This is skipped during initialization so the
                        ' restored position is not shifted.
                        If bInitializing = False Then Me.Left = Me.Left + 252

                    Case SearchModes.SM_ADVANCED
                        'Switch mode to advanced

                        tsmSearchModeSimple.Checked = False
                        tsmSearchModeAdvanced.Checked = True

                        pnlAdvancedMenu.Visible = True
                        pnlAdvanced.Visible = True
                        pnlAdvancedLabel.Visible = True
                        btnAdvanced.Text = "Ø"

                        If pnlProviders.Visible = True Then
                            Me.Size = New System.Drawing.Size(572, 398)
                        Else
                            Me.Size = New System.Drawing.Size(572, 140)
                        End If

                        pnlTop.Width = 572
                        PaintTop(pbTop, 378)
                        pnlTopRight.Left = 547
                        pnlMenu.Left = 255

                        pnlCenter.Left = 252
                        pnlCenter.Width = 318
                        pnlBottom.Left = 252
                        pnlProviders.Left = 252

                        ' This is the mirror of the +252 shift in the simple branch. Both must
                        ' change together, or each round trip will drift the window.
                        If bInitializing = False Then Me.Left = Me.Left - 252

                        btnAdvanced.Left = 5

                        cboSearchFor.Left = 29
                        cboSearchFor.Width = 281

                        pnlBottom.BringToFront()

                        'Workaround for a weird rendering bug:
                        '  the quick group list was not painting
                        '  in the advanced "conference room" area
                        '  all the time. This toggles the quick
                        '  group list panel's visibility in order
                        '  to force it to paint itself.
                        If pnlProviders.Visible = True Then
                            pnlProviders.Visible = False
                            pnlProviders.Visible = True
                        End If

                End Select

                Me.ResumeLayout()

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Only the height changes here; the width stays whatever the current mode set. The collapsed
    ''' height depends on SearchModeMini, so the mode must be set before this is called.
    ''' </summary>
    Public Sub ShowFullList(ByVal Visible As Boolean)

        Try

            If Visible = True Then
                btnProviders.Text = "Ù"
                Me.Height = 398
                pnlProviders.Visible = True
                lblProvidersCover.Visible = True
            Else
                btnProviders.Text = "Ú"
                If SearchModeMini = SearchModes.SM_ADVANCED Then
                    Me.Height = 140
                Else
                    Me.Height = 98
                End If
                pnlProviders.Visible = False
                lblProvidersCover.Visible = False

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Every move is recorded, including the programmatic ones that SetSearchMode makes when it
    ''' changes the mode.
    ''' </summary>
    Private Sub frmMiniFind_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        Try

            LastLeft = Me.Left
            LastTop = Me.Top

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' This also fires when SetCategoryByID changes the selection in code, which is how
    ''' SetFullListGroup gets the group list refilled before it searches that list.
    ''' </summary>
    Private Sub GroupFilterChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscCategories.SelectedIndexChanged
        Try

            ShowGroups()

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region " Menu "

    'FILE
    Private Sub tsmOpenSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenSearch.Click
        Try

            OpenSearch()

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opening only loads the entry. RestoreSearchCacheEntry is called with Search left False, so
    ''' no search starts. It acts only on OK with a row selected, and it takes that row's Tag as the
    ''' file name.
    ''' </summary>
    Private Sub OpenSearch()

        Try

            With frmOpenSearch

                ListSearchFolders(sSearchesPath, .tvwFolders)
                .Init(False, False, Nothing)
                .ShowEntries()
                .ShowDialog(Me)

                If .DialogResult = Windows.Forms.DialogResult.OK And .lvwSearches.SelectedItems.Count > 0 Then
                    RestoreSearchCacheEntry(.lvwSearches.SelectedItems(0).Tag)
                End If

            End With

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    'SAVE SEARCH
    Private Sub RestoreSearchCacheEntry(ByVal FullName As String, Optional ByVal Search As Boolean = False)

        Try

            ' A search still running is stopped and filed before its entry is replaced.
            StopSearch()
            ' The existing entry object is cleared and refilled in place by ReadSearchEntry rather
            ' than replaced.
            CurrentSearchEntry.Clear()

            ReadSearchEntry(FullName, CurrentSearchEntry)

            If CurrentSearchEntry Is Nothing = False Then


                With CurrentSearchEntry

                    CurrentGroupMini = FindProviderGroup(.ProviderGroup, Nothing)

                    ' The mode must be set before the group, because SetSearchGroup may call
                    ' ShowFullList, and ShowFullList picks the collapsed height from
                    ' SearchModeMini. An entry in any other mode restores neither the group nor
                    ' the fields.
                    Select Case .SearchMode

                        Case SearchModes.SM_SIMPLE

                            SetSearchMode(.SearchMode)
                            SetSearchGroup(.ProviderGroup)
                            SetCbo(cboSearchFor, .Target)

                        Case SearchModes.SM_ADVANCED

                            SetSearchMode(.SearchMode)
                            SetSearchGroup(.ProviderGroup)
                            RestoreAdvancedParamCollection(.AdvancedParams)


                    End Select

                    If Search = True Then
                        StartSearch()
                    Else

                        ' Stored meta results are shown without searching again. ActiveGroup is
                        ' refilled with one entry per provider in the restored group, each
                        ' carrying a freshly computed RefreshURL; providers that FindProvider
                        ' cannot resolve are skipped. In advanced mode,
                        ' BuildAdvancedParamCollection reads the fields that
                        ' RestoreAdvancedParamCollection has just filled, so it must run after
                        ' that call. The data views are built from MetaResults before the pages
                        ' are created.
                        If .Meta = True Then

                            If CurrentGroupMini Is Nothing = False Then
                                ' The pages are made for the opened search's own providers, each
                                ' linking to its page of that search.
                                ActiveGroup.Providers.Clear()
                                If .SearchMode = SearchModes.SM_ADVANCED Then BuildAdvancedParamCollection()
                                For Each pgeSource As ProviderGroupEntry In CurrentGroupMini.Providers
                                    Dim pProvider As Provider = FindProvider(pgeSource.ProviderName)
                                    If pProvider IsNot Nothing Then
                                        If .SearchMode = SearchModes.SM_ADVANCED Then pProvider.RefreshURL = aLib.AdvancedSearchURL(pProvider.Name, 10S) Else pProvider.RefreshURL = PrepURL(pProvider.StartURL, .Target, pProvider)
                                        ActiveGroup.Providers.Add(New ProviderGroupEntry(pgeSource.ProviderName, pProvider.RefreshURL), pgeSource.ProviderName)
                                    End If
                                Next
                                MakeDataViews(.MetaResults)
                                CreateWebResultsPages()
                            End If

                        End If
                    End If

                End With



            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Reads twelve named keys from the Visual Basic Collection. A missing key raises an error
    ''' there, so the error is logged and every field after it is left unset.
    ''' </summary>
    Private Sub RestoreAdvancedParamCollection(ByVal AdvancedParams As Collection)

        Try

            SetCbo(cboAge, CStr(AdvancedParams("Age")))
            SetCbo(cboAllWords, CStr(AdvancedParams("AllWords")))
            SetCbo(cboAnyWords, CStr(AdvancedParams("AnyWords")))
            SetCbo(cboContent, CStr(AdvancedParams("Content")))
            SetCbo(cboDomain, CStr(AdvancedParams("Domain")))
            SetCbo(cboExactPhrase, CStr(AdvancedParams("ExactPhrase")))
            SetCbo(cboFormat, CStr(AdvancedParams("Format")))
            SetCbo(cboLanguage, CStr(AdvancedParams("Language")))
            SetCbo(cboLinksTo, CStr(AdvancedParams("LinksTo")))
            SetCbo(cboLocation, CStr(AdvancedParams("Location")))
            SetCbo(cboNotWords, CStr(AdvancedParams("NotWords")))
            SetCbo(cboRegion, CStr(AdvancedParams("Region")))

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Looks for the group first in whichever list is visible, then in the other one, switching
    ''' lists if it is found there. For example, with the provider panel hidden and the group
    ''' present only in the full list, ShowFullList(True) expands the window to 398 pixels. If
    ''' neither list holds the group, the user is told.
    ''' </summary>
    Private Sub SetSearchGroup(ByVal GroupName As String)

        Try

            If pnlProviders.Visible = False Then

                If SetQuickListGroup(GroupName) = True Then
                    Exit Sub
                End If

                If SetFullListGroup(GroupName) = True Then
                    ShowFullList(True)
                    Exit Sub
                End If

            Else

                If SetFullListGroup(GroupName) = True Then
                    Exit Sub
                End If

                If SetQuickListGroup(GroupName) = True Then
                    ShowFullList(False)
                    Exit Sub
                End If

            End If

            MsgBox("Unable to locate the Search Group [" & GroupName & "] stored with this Search")

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Selects the group in the quick-list combo only when it is there. On an error the function
    ''' ends without a return value, so it yields False.
    ''' </summary>
    Private Function SetQuickListGroup(ByVal GroupName As String) As Boolean

        Try

            If InCbo(cboQuickList, GroupName) = True Then
                SetCbo(cboQuickList, GroupName)
                Return True
            End If

            Return False

        Catch ex As Exception
            LogError(ex)
        End Try

    End Function

    ''' <summary>
    ''' The group's category is selected first so that the category change refills lvwGroups with
    ''' that category before InListView looks for the name. If the group is not found in
    ''' MyProviderGroups, the category stays as it is and the search runs against the current list.
    ''' </summary>
    Private Function SetFullListGroup(ByVal GroupName As String) As Boolean

        Dim pgGroup As ProviderGroup

        Try

            pgGroup = FindProviderGroup(GroupName, MyProviderGroups)
            If pgGroup IsNot Nothing Then SetCategoryByID(pgGroup.Category)

            Return InListView(lvwGroups, GroupName, True)

        Catch ex As Exception
            LogError(ex)
        End Try

    End Function

    ''' <summary>
    ''' The first category with a matching ID wins. If none matches, the current selection stays as
    ''' it is.
    ''' </summary>
    Private Sub SetCategoryByID(ByVal CategoryID As String)

        Dim catThis As Category

        Try

            For Each catThis In tscCategories.Items
                If catThis.ID = CategoryID Then
                    tscCategories.SelectedItem = catThis
                    Exit Sub
                End If
            Next

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmSaveSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveSearch.Click
        Try

            If SearchGroupSelected() = True Then
                SaveSearch()
            End If

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    'EXPORT
    Private Sub tsmExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport.Click

        Try

            ' Export needs a stored entry whose MetaResults has a "Links" table. OrElse stops at
            ' the first missing piece, so a Nothing entry or result set is never dereferenced.
            If CurrentSearchEntry Is Nothing OrElse CurrentSearchEntry.MetaResults Is Nothing OrElse CurrentSearchEntry.MetaResults.Tables.Contains("Links") = False Then
                MsgBox("There are no results to export.")
                Exit Sub
            End If

            With frmExportResults
                .CurrentView = ResultView
                .CurrentGroup = CurrentGroupMini
                ' A selection and provider lock left by a selected-results export of the full
                ' window do not carry over: the whole view is exported.
                .CurrentSelection = Nothing
                .cboProviders.Enabled = True
                .SetProvider("All Providers")
                .Search = CurrentSearchEntry.ToString()
                .Target = CurrentSearchEntry.SearchTarget()

                ' While the dialog is open it follows the window's topmost setting, then drops
                ' back so it does not stay above other windows.
                .TopMost = Globals.bMiniTopmost

                .ShowDialog()

                .TopMost = False
            End With

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#Region " Save Search "
    '(SAVE SEARCH)

    Private Function SearchGroupSelected() As Boolean
        Try

            ' The previous group is cleared first, so a failed selection leaves CurrentGroupMini
            ' as Nothing. The full list supplies the ProviderGroup from the row's Tag; the quick
            ' list's selected item is taken directly as the group.
            CurrentGroupMini = Nothing

            If pnlProviders.Visible = True Then
                'Expanded List
                If lvwGroups.SelectedItems.Count > 0 Then CurrentGroupMini = lvwGroups.SelectedItems(0).Tag
            Else
                'QuickList
                CurrentGroupMini = cboQuickList.SelectedItem
            End If

            If Not CurrentGroupMini Is Nothing Then
                Return True
            Else
                MsgBox("Please select a Search Group")
                Return False
            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Runs only after SearchGroupSelected has set CurrentGroupMini. A Nothing result from
    ''' SavedSearchEntry means validation failed and its message has already been shown, so nothing
    ''' is saved.
    ''' </summary>
    Private Sub SaveSearch()

        Dim scThis As SearchCacheEntry
        Dim sSearchFile As String
        Dim sFilterFile As String

        Try

            scThis = SavedSearchEntry()

            If scThis Is Nothing = False Then

                TakeShownResults(scThis)

                With frmSaveSearch
                    .txtName.Text = scThis.ToString()
                    .CurrentBasePath = sSearchesPath

                    ListSearchFolders(sSearchesPath, .tvwFolders)

                    .tmrFocus.Enabled = True


                    ' The include-results option is offered only for a meta entry that has
                    ' results. At save time the same two conditions are checked again, together
                    ' with the checkbox.
                    .pnlInclude.Visible = (scThis.Meta = True AndAlso scThis.MetaResults IsNot Nothing)


                    .TopMost = Globals.bMiniTopmost

                    .ShowDialog()

                    .TopMost = False


                    If .DialogResult = Windows.Forms.DialogResult.OK Then
                        ' The name is trimmed and passed through FixFileName, and a backslash is
                        ' added to the folder if it lacks one. For example, folder "C:\S" and name
                        ' "Foo" give "C:\S\Foo.xml".
                        sFilterFile = Trim(.txtName.Text)
                        scThis.Desc = .txtDescription.Text

                        sFilterFile = FixFileName(sFilterFile)
                        sSearchFile = .CurrentFolder


                        If Strings.Right(sSearchFile, 1) <> "\" Then sSearchFile = sSearchFile & "\"
                        SaveSearchCacheEntry(scThis, sSearchFile & sFilterFile & ".xml", (.chkIncludeResults.Checked = True And scThis.Meta = True AndAlso Not scThis.MetaResults Is Nothing))

                    End If

                End With

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns Nothing after showing a message when the input is not enough to save. Comparing with
    ''' Nothing treats the trimmed text as an empty string, so a target made only of spaces counts
    ''' as empty. In advanced mode the three trimmed fields are joined, so the check fails only when
    ''' all three are blank. If CurrentGroupMini is Nothing, reading its Name raises an error, which
    ''' is logged, and the function returns Nothing.
    ''' </summary>
    Private Function SavedSearchEntry() As SearchCacheEntry

        Dim scReturn As New SearchCacheEntry

        Try
            If SearchModeMini = SearchModes.SM_SIMPLE Then

                If Trim(cboSearchFor.Text) = Nothing Then

                    MsgBox("Please enter a Search Target")
                    Return Nothing

                End If

            ElseIf SearchModeMini = SearchModes.SM_ADVANCED Then

                'Check that the search group is prepared for an advanced search
                If GroupIsMeta(CurrentGroupMini) = False Then
                    MsgBox("Advanced Searches can only be saved with the MetaSearch Groups")
                    Return Nothing
                End If

                'Check that search target data has been entered
                If Trim(cboAllWords.Text) & Trim(cboAnyWords.Text) & Trim(cboExactPhrase.Text) = Nothing Then

                    MsgBox("Please enter a Search Target (All Words, Exact Phrase, or Any Words)")
                    Return Nothing

                End If

            End If

            ' A simple entry records whether its group is meta. An advanced entry is valid only
            ' for meta groups and stores the parameter collection built from the advanced fields.
            ' Any other mode returns a blank entry.
            If SearchModeMini = SearchModes.SM_SIMPLE Then

                scReturn.Init(GroupIsMeta(CurrentGroupMini), CurrentGroupMini.Name, cboSearchFor.Text)

            ElseIf SearchModeMini = SearchModes.SM_ADVANCED Then

                BuildAdvancedParamCollection()
                scReturn.Init(CurrentGroupMini.Name, AdvancedParams)

            End If

            Return scReturn

        Catch ex As Exception
            LogError(ex)
        End Try

    End Function
#End Region

    'UPDATE
    Private Sub tsmCheckForUpdates_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCheckForUpdates.Click
        Try

            With frmUpdate

                ' The update dialog is shown only when Init returns True.
                If .Init(False) = True Then
                    .TopMost = Globals.bMiniTopmost

                    .ShowDialog()

                    .TopMost = False
                End If

            End With

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    'HELP
    Private Sub tsmHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmHelp.Click
        Try

            ' Opens the help file from the application folder through its shell association. If
            ' the file is missing, Process.Start raises an error, which is logged.
            System.Diagnostics.Process.Start(sAppPath & "SelvaDor.chm")

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAbout.Click
        Try

            abMain.Init()
            ' Unlike the other dialogs, this one takes its topmost setting from the window's own
            ' TopMost rather than from Globals.bMiniTopmost.
            abMain.TopMost = Me.TopMost
            abMain.ShowDialog()

            abMain.TopMost = False
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmRegisterSelvaDor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRegisterSelvaDor.Click
        Try

            InstallLicense()

            ' The thank-you message depends only on CheckLicense succeeding after the install
            ' step.
            If CheckLicense(True) Then MsgBox("Thank you - your copy of SelvaDor is now registered")

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmVisitSelvaDorSoftware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmVisitSelvaDorSoftware.Click
        Try

            frmSelvaDor.TakeDefaultAction(True, "http://www.software-vendor.example", True)

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExit.Click
        Try

            ' Settings are saved before frmStartup is closed. If SaveOnExit raises an error, the
            ' error is logged and the close is skipped.
            SaveOnExit()

            frmStartup.Close()

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

End Class
