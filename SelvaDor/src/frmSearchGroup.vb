''' <summary>
''' Edits which search sites belong to one provider group. The left list shows the sites of a source
''' group chosen through the owner and category filters, the right list shows the sites already
''' included, and selected sites are moved between the two. ShowProviderGroup loads the group. The
''' owner and category combos refill the source-group combo, and its selection refills the available
''' list, which hides names that are already included. Focus, a header click or a Find decides which
''' list lvwCurrent points at, and the Find button opens that list's selected site in the configured
''' browser. Only OK writes the included list back into the group's Providers; Cancel leaves it
''' unchanged.
''' </summary>
Public Class frmSearchGroup

    ''' <summary>
    ''' The group being edited. ShowProviderGroup sets it, the included-list header and
    ''' ShowIncludedProviders read it, and btnOK_Click overwrites its Providers.
    ''' </summary>
    Private CurrentGroup As ProviderGroup
    ''' <summary>
    ''' The list whose first selected item StartSearch opens and ShowActiveSearchSite names in the
    ''' search label.
    ''' </summary>
    Private lvwCurrent As ListView
    Private bChangingGroups As Boolean = False

    Public Sub New()
        InitializeComponent()
        ' The test search uses the Available list until the other list gets focus or runs a Find.
        lvwCurrent = lvwAvailable
    End Sub


    Public Sub ShowProviderGroup(ByVal Group As ProviderGroup)
        Try
            ' The included list has to be filled before ShowMatchingSourceGroups, because selecting a
            ' source group raises tscGroups_SelectedIndexChanged, which calls
            ' ShowAvailableProviders and reads the included list.
            CurrentGroup = Group
            ' Throws if Group is Nothing, so the Catch then skips all three list refreshes.
            lblIncludedHeader.Text = "Sites Included in " & CurrentGroup.Name
            ShowIncludedProviders()
            ShowMatchingSourceGroups()
            ' Called explicitly as well, because tscGroups_SelectedIndexChanged skips
            ' ShowAvailableProviders while bInitializing is set.
            ShowAvailableProviders()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmSearchGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Setting an index here raises the combo's SelectedIndexChanged handler, which
            ' rebuilds the source-group list. For tscOwner that happens only when bInitializing is
            ' False.
            If tscOwner.SelectedIndex = -1 Then tscOwner.SelectedIndex = 0
            If tscCategories.SelectedIndex = -1 Then tscCategories.SelectedIndex = 0
            ' The target context menu is attached only to the Available find combo, so the remove,
            ' clear and edit target items always act on tscTargetAvail.
            tscTargetAvail.ComboBox.ContextMenuStrip = cmsTargets
            ' Draws onto the button's own background bitmap once at load, so the gradient stays in
            ' that image for the life of the form.
            PaintImageLower(btnFind.BackgroundImage)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the bitmap in place with a vertical gradient, steel blue at the top fading to white at
    ''' the bottom. The fill starts at (1,1) and is two pixels narrower than the image, so the left
    ''' column, right column and top row keep their existing pixels.
    ''' </summary>
    Public Sub PaintImageLower(ByVal i As Bitmap)
        Try
            Dim pwrGraphic As Graphics
            pwrGraphic = Graphics.FromImage(i)
            Dim gRect As New Rectangle(0, 0, i.Width, i.Height)
            Dim br As New Drawing2D.LinearGradientBrush(gRect, Color.SteelBlue, Color.White, Drawing2D.LinearGradientMode.Vertical)
            pwrGraphic.FillRectangle(br, 1, 1, i.Width - 2, i.Height - 1)
            ' The Graphics and the brush wrap GDI resources and are released here. An exception
            ' before this point skips the disposal.
            pwrGraphic.Dispose()
            pwrGraphic = Nothing
            br.Dispose()
            br = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmSearchGroup_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' The 124 pixels are what the layout keeps outside the two list panels. For example, a
        ' form height of 600 gives 476 for the panels and 424 for their inner areas.
        Dim iHeight As Short = Me.Height - 124
        Try
            ' The two list panels share the width left after 114 pixels. For example, a width of
            ' 800 gives CInt(686 / 2) = 343 per panel, then 333 for the inner panel and 267 for
            ' the find combo.
            pnlAvailable.Size = New System.Drawing.Point(CInt((Me.Width - 114) / 2), iHeight)
            pnlAvailableInner.Size = New System.Drawing.Size(pnlAvailable.Width - 10, iHeight - 52)
            ' The 24 pixels leave room for the vertical scroll bar, so the single column fills the
            ' visible width.
            lvwAvailable.Columns(0).Width = lvwAvailable.Width - 24
            tscTargetAvail.Width = pnlAvailableInner.Width - 66

            pnlAddRemove.Left = pnlAvailable.Left + pnlAvailable.Width
            ' Centers the add/remove buttons vertically beside the Available panel. For example, a
            ' panel height of 476 puts their middle 238 pixels below its top.
            pnlAddRemove.Top = CInt(pnlAvailable.Top + (pnlAvailable.Height / 2) - (pnlAddRemove.Height / 2))

            ' The Included side copies the Available sizes, so both lists always match in width
            ' and height.
            pnlIncluded.Size = pnlAvailable.Size
            pnlIncludedInner.Size = pnlAvailableInner.Size
            lvwIncluded.Columns(0).Width = lvwIncluded.Width - 24
            pnlIncluded.Left = pnlAddRemove.Left + pnlAddRemove.Width
            tscTargetIncluded.Width = pnlIncludedInner.Width - 66

            ' CInt rounds halves to even. A width of 800 gives 415 / 2 = 207.5, which becomes 208.
            tscGroups.Width = CInt((Me.Width - 385) / 2)

            cboTarget.Width = Me.Width - 310

            btnFind.Left = Me.Width - 280
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub lblAvailableHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAvailableHeader.Click
        Try
            ' Giving the list focus raises its GotFocus handler, which makes it the current list
            ' for the test search.
            lvwAvailable.Focus()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub lblIncludedHeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblIncludedHeader.Click
        Try
            lvwIncluded.Focus()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub lvwAvailable_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAvailable.GotFocus
        Try
            ' From now on Find opens the Available list's selection, and the label names that site
            ' at once.
            lvwCurrent = lvwAvailable
            ShowActiveSearchSite()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub lvwAvailable_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAvailable.SelectedIndexChanged
        Try
            ' Refreshes the label even when this list is not lvwCurrent. ShowActiveSearchSite
            ' reads only lvwCurrent, so the text stays correct either way.
            ShowActiveSearchSite()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub lvwIncluded_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwIncluded.GotFocus
        Try
            lvwCurrent = lvwIncluded
            ShowActiveSearchSite()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub lvwIncluded_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwIncluded.SelectedIndexChanged
        Try
            ShowActiveSearchSite()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tscOwner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscOwner.SelectedIndexChanged
        Try
            ' The category handler below has no bInitializing check and rebuilds the source groups
            ' in every case.
            If bInitializing = False Then ShowMatchingSourceGroups()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tscCategories_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscCategories.SelectedIndexChanged
        Try
            ShowMatchingSourceGroups()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tscGroups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscGroups.SelectedIndexChanged
        Try
            If bInitializing = False Then ShowAvailableProviders()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsbFindAvailable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFindAvailable.Click
        Try
            lvwCurrent = lvwAvailable
            ' A Find also switches the test search to this list, even though the list itself may
            ' not get focus.
            FindProviderName(tscTargetAvail, lvwAvailable)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsbFindIncluded_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFindIncluded.Click
        Try
            lvwCurrent = lvwIncluded
            FindProviderName(tscTargetIncluded, lvwIncluded)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tscTargetAvail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tscTargetAvail.KeyDown
        Try
            If e.KeyCode = Keys.Return Then
                ' SuppressKeyPress stops Enter from reaching the combo as a key press, so it runs
                ' the Find and adds nothing to the text.
                e.SuppressKeyPress = True
                e.Handled = True
                lvwCurrent = lvwAvailable
                FindProviderName(tscTargetAvail, lvwAvailable)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tscTargetIncluded_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tscTargetIncluded.KeyDown
        Try
            If e.KeyCode = Keys.Return Then
                e.SuppressKeyPress = True
                e.Handled = True
                lvwCurrent = lvwIncluded
                FindProviderName(tscTargetIncluded, lvwIncluded)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Case-insensitive search by item text that starts after the last selected item, so repeated
    ''' Finds step to the next match. It does not wrap: with no match from that point on, or with
    ''' empty text, it only beeps. A leading "*" matches the end of the text, a trailing "*" matches
    ''' the start, both together match anywhere, and no star requires an exact match. Every "*" is
    ''' removed before comparing.
    ''' </summary>
    Private Sub FindProviderName(ByVal tscTarget As ToolStripComboBox, ByRef lvwList As ListView)
        Dim i As Short
        Dim iStartCbo As Short = 0
        Dim bFound As Boolean = False
        Dim bWildLeft As Boolean = False, bWildRight As Boolean = False
        Try
            ' Get text to find
            Dim sFind As String = tscTarget.Text
            ' An empty combo text counts as Nothing here, so an empty search goes straight to the
            ' Beep.
            If Not sFind = Nothing Then

                bWildLeft = (Strings.Left(sFind, 1) = "*")
                bWildRight = (Strings.Right(sFind, 1) = "*")

                ' Records the typed text in the combo's drop-down history unless InCbo reports it
                ' is already there. The text is recorded before stars are removed, so "*news" is
                ' kept as typed.
                If InCbo(tscTarget, sFind) = False Then tscTarget.Items.Add(sFind)

                ' A lone "*" sets both wildcard flags and leaves sFind empty. InStr with an empty
                ' search string returns the start position, so the first item from the start point
                ' matches.
                sFind = UCase(sFind.Replace("*", ""))
                ' Starting one past the last selected index makes a second Find on "goo*" move
                ' from the first item that starts with GOO to the next one.
                If lvwList.SelectedIndices.Count > 0 Then iStartCbo = lvwList.SelectedIndices(lvwList.SelectedIndices.Count - 1) + 1

                For i = iStartCbo To lvwList.Items.Count - 1
                    Dim LVItemText As String = UCase(lvwList.Items(i).Text)
                    ' Items shorter than the search text are skipped, so Strings.Right or
                    ' Strings.Left never compares against a partial item.
                    If Len(LVItemText) >= Len(sFind) Then
                        If bWildLeft And bWildRight Then
                            bFound = (InStr(LVItemText, sFind) <> 0)
                        ElseIf bWildLeft Then
                            ' Ends-with test. For example, "*news" turns into NEWS and matches
                            ' "Google News" through its last four characters.
                            bFound = Strings.Right(LVItemText, Len(sFind)) = sFind
                        ElseIf bWildRight Then
                            bFound = Strings.Left(LVItemText, Len(sFind)) = sFind
                        Else
                            bFound = (LVItemText = sFind)
                        End If
                    End If
                    If bFound Then
                        ' Clears every other selection so that only the match is selected.
                        ' StartSearch and AddProvider both act on the selection.
                        lvwList.SelectedItems.Clear()
                        lvwList.Items(i).Selected = True
                        lvwList.Items(i).EnsureVisible()
                        Exit Sub
                    End If
                Next i
            End If
            Beep()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub lvwAvailable_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwAvailable.MouseDoubleClick
        Try
            AddProvider()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnAddProvider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddProvider.Click
        Try
            AddProvider()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub AddProvider()
        Try
            If lvwAvailable.SelectedItems.Count > 0 Then
                ' Incl is only the reference for the kind check. When the included list is empty,
                ' the first selected item is compared against itself and against the rest of the
                ' selection.
                Dim Incl As Provider = lvwAvailable.SelectedItems(0).Tag
                If lvwIncluded.Items.Count > 0 Then Incl = lvwIncluded.Items(0).Tag
                For Each lviAvail As ListViewItem In lvwAvailable.SelectedItems
                    Dim Avail As Provider = lviAvail.Tag
                    ' The group's kind is taken from its first included provider: providers
                    ' with a Parser and providers without one cannot be mixed. One mismatching
                    ' item in the selection cancels the whole add. When the included list is
                    ' empty, the first selected site decides the kind.
                    If Incl.Parser = Nothing And Not Avail.Parser = Nothing Or Not Incl.Parser = Nothing And Avail.Parser = Nothing Then
                        MsgBox("Meta-Search and Web Search Providers cannot be used in the same Search Group." & vbCrLf & _
                                vbCrLf & "(All Meta-Search Providers also have Web Search versions, which can be found in the" & vbCrLf & _
                                "General category, in the groups: General Search - Base Group, and General Search - All)     ", MsgBoxStyle.OkOnly, "Unable to add one or more Web Sites")
                        Exit Sub
                    End If
                Next
                ' Reached only when every selected item matches the reference kind, so a mixed
                ' selection moves nothing.
                MoveProviders(lvwAvailable, lvwIncluded)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub lvwIncluded_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwIncluded.MouseDoubleClick
        Try
            ' A double-click with nothing selected is ignored, because MoveProviders relies on at
            ' least one selected index.
            If lvwIncluded.SelectedItems.Count > 0 Then MoveProviders(lvwIncluded, lvwAvailable)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnRemoveProvider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveProvider.Click
        Try
            If lvwIncluded.SelectedItems.Count > 0 Then MoveProviders(lvwIncluded, lvwAvailable)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            StartSearch()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Uses only the first selected item of the current list. Search.PrepURL combines the
    ''' provider's StartURL with the target text, and the result is always opened as a new tab.
    ''' </summary>
    Private Sub StartSearch()
        Dim Provider As Provider = Nothing
        Dim StartURL As String
        Try
            If lvwCurrent.SelectedItems.Count > 0 Then
                Provider = lvwCurrent.SelectedItems(0).Tag
                If Not Provider Is Nothing Then
                    StartURL = Search.PrepURL(Provider.StartURL, cboTarget.Text, Provider)
                    TakeDefaultAction(True, StartURL)
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub TakeDefaultAction(Optional ByVal bNewTab As Boolean = True, Optional ByVal URL As String = Nothing)
        Try
            ' A DefaultBrowser value other than these six cases opens nothing.
            Select Case DefaultBrowser
                Case BrowserTypes.BT_EXPLORER
                    If bNewTab Then NewExplorerTab(URL) Else NewExplorerWindow(URL)
                Case BrowserTypes.BT_FIREFOX
                    If bNewTab Then NewFireFoxTab(URL) Else NewFireFoxWindow(URL)
                Case BrowserTypes.BT_OPERA
                    If bNewTab Then NewOperaTab(URL) Else NewOperaWindow(URL)
                Case BrowserTypes.BT_FLOCK
                    If bNewTab Then NewFlockTab(URL) Else NewFlockWindow(URL)
                Case BrowserTypes.BT_CHROME
                    If bNewTab Then NewChromeTab(URL) Else NewChromeWindow(URL)
                Case BrowserTypes.BT_USER
                    If bNewTab Then NewUserTab(URL) Else NewUserWindow(URL)
            End Select
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewExplorerTab(ByVal URL As String)
        Try
            ' Every launcher raises TopMost before starting the browser and starts tmrTopMostEnd
            ' afterwards. The form therefore stays above other windows until the timer's first
            ' tick clears TopMost.
            Me.TopMost = True
            ' Process.Start with only a URL goes through the shell, so the URL opens in whatever
            ' handler the system has registered for it.
            System.Diagnostics.Process.Start(FixURL(URL))
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewExplorerWindow(ByVal URL As String)
        Try
            Me.TopMost = True
            System.Diagnostics.Process.Start("iexplore.exe", FixURL(URL))
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewFireFoxTab(ByVal URL As String)
        Try
            Me.TopMost = True
            ' sFireFoxPath is joined directly to the executable name, so the stored path has to
            ' end with a separator.
            System.Diagnostics.Process.Start(sFireFoxPath & "firefox.exe", "-new-tab " & FixURL(URL))
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewFireFoxWindow(ByVal URL As String)
        Try
            Me.TopMost = True
            System.Diagnostics.Process.Start(sFireFoxPath & "firefox.exe", "-new-window " & FixURL(URL))
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewOperaTab(ByVal URL As String)
        Try
            Me.TopMost = True
            ' The tab and window variants differ only by the -newwindow switch. Without it, the
            ' URL is passed as Opera's only argument.
            System.Diagnostics.Process.Start(sOperaPath & "opera.exe", FixURL(URL))
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewOperaWindow(ByVal URL As String)
        Try
            Me.TopMost = True
            System.Diagnostics.Process.Start(sOperaPath & "opera.exe", "-newwindow " & FixURL(URL))
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewFlockTab(ByVal URL As String)
        Try
            Me.TopMost = True
            ' No need to open a new window - last tab is restored on closing
            If Not URL = Nothing Then
                System.Diagnostics.Process.Start(sFlockPath & "flock.exe", "-new-tab " & FixURL(URL))
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewFlockWindow(ByVal URL As String)
        Try
            Me.TopMost = True
            ' No need to open a new window - last tab is restored on closing
            If Not URL = Nothing Then
                System.Diagnostics.Process.Start(sFlockPath & "flock.exe", "-new-window " & FixURL(URL))
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewChromeTab(ByVal URL As String)
        Try
            Me.TopMost = True
            ' No need to open a new window - last tab is restored on closing
            If Not URL = Nothing Then
                ' The tab and window variants pass the same arguments, so Chrome decides where the
                ' page opens.
                System.Diagnostics.Process.Start(sChromePath & "chrome.exe", FixURL(URL))
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewChromeWindow(ByVal URL As String)
        Try
            Me.TopMost = True
            ' No need to open a new window - last tab is restored on closing
            If Not URL = Nothing Then
                System.Diagnostics.Process.Start(sChromePath & "chrome.exe", FixURL(URL))
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewUserTab(ByVal URL As String)
        Try
            Me.TopMost = True
            If Not URL = Nothing Then
                ' sUserBrowserArgs is put directly before the URL with no space added, so any
                ' separator must be part of the stored arguments.
                System.Diagnostics.Process.Start(sUserBrowser, sUserBrowserArgs & FixURL(URL))
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewUserWindow(ByVal URL As String)
        Try
            Me.TopMost = True
            If Not URL = Nothing Then
                System.Diagnostics.Process.Start(sUserBrowser, sUserBrowserArgs & FixURL(URL))
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Function FixURL(ByVal URL As String) As String
        Try
            If Len(Trim(URL)) = 0 Then Return URL
            If InStr(1, URL, "http", CompareMethod.Text) = 0 Then Return "http://" & URL
            Return URL
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    Private Sub tmrTopMostEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTopMostEnd.Tick
        Try
            ' One-shot timer: it disables itself first, so TopMost is cleared once for each
            ' launch.
            tmrTopMostEnd.Enabled = False
            Me.TopMost = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Saving is refused while the included list is empty, and the group is left as it was.
            If lvwIncluded.Items.Count = 0 Then
                MsgBox("Groups cannot be saved without at least one member")
            Else
                ' Rebuilds the group in the order of the list, which is sorted whenever sites are
                ' moved into it. Each entry is keyed by provider name, and the two lists never
                ' hold a name twice. Names that FindProvider could not resolve were never shown,
                ' so they drop out of the group on save.
                CurrentGroup.Providers.Clear()
                For Each lvi As ListViewItem In lvwIncluded.Items
                    Dim Provider As Provider = lvi.Tag
                    CurrentGroup.Providers.Add(New ProviderGroupEntry(Provider.Name), Provider.Name)
                Next
                Me.DialogResult = DialogResult.OK
                ' The form is hidden rather than closed, so the same instance can be shown again
                ' through ShowProviderGroup.
                Me.Hide()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmRemoveTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemoveTarget.Click
        ' The index is captured before the removal because RemoveAt shifts the items that follow.
        Dim i As Short = tscTargetAvail.SelectedIndex
        Try
            If i > -1 Then
                tscTargetAvail.Items.RemoveAt(i)
                If tscTargetAvail.Items.Count > 0 Then
                    ' Keeps the selection at the same position, which is now the next entry. For
                    ' example, removing index 2 of three entries leaves two, so index 1 is
                    ' selected.
                    If i < tscTargetAvail.Items.Count Then
                        tscTargetAvail.SelectedIndex = i
                    Else
                        tscTargetAvail.SelectedIndex = i - 1
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmClearTargets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClearTargets.Click
        Try
            If MsgBox("Clear all Find Targets?", MsgBoxStyle.YesNo, "Confirm Text Find List Reset") = MsgBoxResult.Yes Then
                tscTargetAvail.Items.Clear()
                ' Clearing the items does not clear the edit text, so it is reset here too.
                tscTargetAvail.Text = Nothing
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmEditTargets_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEditTargets.Click
        Dim i As Short
        Try
            If tscTargetAvail.Items.Count = 0 Then
                MsgBox("There are no Find Targets to edit")
            Else
                ' The entries are copied into the editor's list and copied back only when it
                ' returns OK. Cancel therefore leaves the history as it was, including its
                ' selection.
                With frmEditEntries
                    .Text = "Edit Text Find List"
                    .lstEntries.Items.Clear()
                    For i = 0 To tscTargetAvail.Items.Count - 1
                        .lstEntries.Items.Add(tscTargetAvail.Items(i))
                    Next
                    .lstEntries.SelectedIndex = tscTargetAvail.SelectedIndex
                    If .ShowDialog() = DialogResult.OK Then
                        tscTargetAvail.Items.Clear()
                        For i = 0 To .lstEntries.Items.Count - 1
                            tscTargetAvail.Items.Add(.lstEntries.Items(i))
                        Next
                        tscTargetAvail.SelectedIndex = .lstEntries.SelectedIndex
                    End If
                End With
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub ShowAvailableProviders()
        Dim lvi As ListViewItem, PE As ProviderGroupEntry
        ' SelectedItem holds the ProviderGroup object itself, because ShowGroups adds the groups,
        ' not their names, to the combo.
        Dim Group As ProviderGroup = tscGroups.SelectedItem, Provider As Provider = Nothing
        Try
            lvwAvailable.Items.Clear()
            If Not Group Is Nothing Then
                lblAvailableHeader.Text = "Sites Available in " & Group.Name
                For Each PE In Group.Providers
                    ' Entries whose names resolve to no known provider are skipped without notice.
                    Provider = FindProvider(PE.ProviderName)
                    ' Sites already in the included list are hidden, so the two lists never
                    ' show the same name.
                    If Not Provider Is Nothing AndAlso Not InListView(lvwIncluded, Provider.Name, False) Then
                        lvi = lvwAvailable.Items.Add(Provider.Name)
                        lvi.Tag = Provider
                    End If
                Next
                ' Selecting the first item raises SelectedIndexChanged, so the search label
                ' follows when this list is current.
                If lvwAvailable.Items.Count > 0 Then lvwAvailable.Items(0).Selected = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub ShowIncludedProviders()
        Dim lvi As ListViewItem, PE As ProviderGroupEntry
        Dim Provider As Provider
        Try
            lvwIncluded.Items.Clear()
            If Not CurrentGroup Is Nothing Then
                For Each PE In CurrentGroup.Providers
                    Provider = FindProvider(PE.ProviderName)
                    If Not Provider Is Nothing Then
                        lvi = lvwIncluded.Items.Add(Provider.Name)
                        lvi.Tag = Provider
                    End If
                Next
                If lvwIncluded.Items.Count > 0 Then lvwIncluded.Items(0).Selected = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the name of each group in Groups whose Providers contains the key Provider to Line. An
    ''' empty Line gets the "Member of Groups: " prefix first, and a non-empty one gets ", name"
    ''' added. For example, a provider in groups A and B with an empty Line gives "Member of Groups:
    ''' A, B".
    ''' </summary>
    Private Function ProviderGroups(ByVal Provider As String, ByVal Line As String, ByVal Groups As Collection) As String
        Dim Group As ProviderGroup
        Dim tmpLine As String = Line
        Try
            For Each Group In Groups
                If Group.Providers.Contains(Provider) Then
                    If tmpLine = "" Then
                        tmpLine = "Member of Groups: " & Group.Name
                    Else
                        tmpLine = tmpLine & ", " & Group.Name
                    End If
                End If
            Next
            Return tmpLine
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    Private Sub ShowMatchingSourceGroups()
        Dim sSelGrp As String = ""
        Try
            ' The old group is remembered by its text so it can be selected again after the list
            ' is rebuilt.
            If Not tscGroups.SelectedIndex = -1 Then sSelGrp = tscGroups.SelectedItem.ToString
            tscGroups.Items.Clear()
            ' The owner filter is matched on its text. Any text other than these three cases
            ' leaves the group combo empty.
            Select Case tscOwner.Text
                Case "Base"
                    ShowGroups(BaseProviderGroups)
                Case "My"
                    ShowGroups(MyProviderGroups)
                Case "All"
                    ShowGroups(BaseProviderGroups)
                    ShowGroups(MyProviderGroups)
            End Select
            ' SetCbo restores the earlier selection by text. Only when nothing was selected before
            ' does the first group get chosen.
            If sSelGrp <> Nothing Then SetCbo(tscGroups, sSelGrp) Else If tscGroups.Items.Count > 0 Then tscGroups.SelectedIndex = 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub ShowGroups(ByVal Groups As Collection)
        Dim Group As ProviderGroup
        Try
            For Each Group In Groups
                If CategoryMatches(Group) Then tscGroups.Items.Add(Group)
            Next
            ' Each call selects the first group. With "All" this runs twice, and the restore in
            ' ShowMatchingSourceGroups runs afterwards.
            If tscGroups.Items.Count > 0 Then tscGroups.SelectedIndex = 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Function CategoryMatches(ByVal ProviderGroup As ProviderGroup) As Boolean
        Try
            Dim Category As Category = tscCategories.SelectedItem
            ' A category whose ID is "0" matches every group. If no category is selected, Category
            ' is Nothing, the exception is logged and the group is left out.
            Return Category.ID = ProviderGroup.Category Or Category.ID = "0"
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return False
        End Try
    End Function

    Private Sub MoveProvider(ByVal Source As ListBox, ByRef Dest As ListBox)
        Dim Index As Short = Source.SelectedIndex
        Try
            If Not Index = -1 Then
                ' The item is looked up by its Name member, so the items are expected to expose
                ' one. It is still removed from Source when Dest already holds it.
                Dim bFound As Boolean = InCbo(Dest, Source.Items(Source.SelectedIndex).Name)
                If bFound = False Then Dest.Items.Add(Source.Items(Source.SelectedIndex))
                Source.Items.RemoveAt(Source.SelectedIndex)
                If Source.Items.Count > 0 Then
                    ' Reselects the item that took the removed one's place, or the new last item
                    ' when the removed one was last.
                    If Index > Source.Items.Count - 1 Then Index -= 1
                    Source.SelectedIndex = Index
                    Source.Focus()
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub MoveProviders(ByVal Source As ListView, ByRef Dest As ListView)
        Dim si As Short
        Dim lvi As ListViewItem
        Try
            ' Walks the selected indices from the highest down, so each RemoveAt leaves the lower
            ' indices still to be processed in place. For example, with 1 and 3 selected, item 3
            ' is removed first and index 1 still points at the right item.
            For i As Short = Source.SelectedIndices.Count - 1 To 0 Step -1
                si = Source.SelectedIndices(i)
                ' A name already present in Dest is not added twice, but it is still removed from
                ' Source.
                If InListView(Dest, Source.Items(si).Text, False) = False Then
                    lvi = Dest.Items.Add(Source.Items(si).Text)
                    lvi.Tag = Source.Items(si).Tag
                End If
                Source.Items.RemoveAt(si)
            Next
            If Source.Items.Count > 0 Then
                ' After the loop si holds the lowest removed index, which now points at the item
                ' that followed the removed block. For example, removing 3 and 4 from five items
                ' leaves three, so si is clamped to 2, the last item.
                If si > Source.Items.Count - 1 Then si = Source.Items.Count - 1
                Source.Items(si).Selected = True
                Source.Focus()
            End If
            ' Dest is re-sorted on its first column after every move. Source keeps its order.
            SortListView(Dest, 0, False)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Function FindProvider(ByVal ProviderName As String) As Provider
        Try
            If Not ProviderName = Nothing Then
                ' The base providers are checked first, so a user provider with the same name as a
                ' base provider is never returned.
                If BaseProviders.Contains(ProviderName) Then Return BaseProviders(ProviderName)
                If MyProviders.Contains(ProviderName) Then Return MyProviders(ProviderName)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

    Private Sub ShowActiveSearchSite()
        Try
            If Not lvwCurrent Is Nothing Then
                ' With nothing selected, the label falls back to plain "Search". StartSearch then
                ' does nothing.
                If lvwCurrent.SelectedItems.Count = 0 Then
                    lblSearchGroup.Text = "Search"
                Else
                    lblSearchGroup.Text = "Search using " & lvwCurrent.SelectedItems(0).Text & " for Target:"
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Class
