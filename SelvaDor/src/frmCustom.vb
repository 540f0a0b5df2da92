' Runs a floating custom search window. Init builds the SearchForm's fields into pnlForm, restores
' remembered combo entries from the form's .mem file, and lists the URL entries of pane 1 as
' checkable sites whose check state comes from a .pvd file. A search fills each checked URL from
' the field values and stores one ProviderGroupEntry per site in CurrentFormGroup. It makes that
' group the shared ActiveGroup, and tmrGroup then opens one URL per tick in the configured
' browser. Named searches are saved and reopened as two files with the same base path: an .xml of
' field values and a .pvd of checked site names. The window draws its own gradient bars and can be
' dragged by its panels and labels, through start positions shared by the three mouse handlers.
Partial Public Class frmCustom


    ''' <summary>
    ''' Control that was last right-clicked; the remove, clear and edit menu handlers all act on it.
    ''' </summary>
    Private MenuCombo As ComboBox
    ''' <summary>
    ''' True between a mouse-down on a drag surface and the release; GlobalMouseMove moves the
    ''' window only while it is set.
    ''' </summary>
    Private bMoving As Boolean = False
    ''' <summary>
    ''' Screen position of the mouse and the window's location, captured at mouse-down; a drag adds
    ''' the mouse's offset from these to the saved location.
    ''' </summary>
    Private xStart As Short
    Private yStart As Short
    Private LeftStart As Short
    Private TopStart As Short

    ''' <summary>
    ''' Backing bitmaps for pbTop and pbBottom; PaintSearchForm disposes the old pair before making
    ''' a new one, so repainting does not leak images.
    ''' </summary>
    Private i1, i2 As Bitmap
    ''' <summary>
    ''' Single group that is reused for every search from this window; SearchCustomForm clears it
    ''' and refills it each time.
    ''' </summary>
    Private CurrentFormGroup As New ProviderGroup("Forms")
    ''' <summary>
    ''' Count of group entries already launched by tmrGroup; reset to 0 when a search is built.
    ''' </summary>
    Private GroupIndex As Short

    Public Sub CustomSearchCboMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Only a right-click updates MenuCombo, so a left-click on another field leaves the
            ' context menu target unchanged.
            If e.Button = Windows.Forms.MouseButtons.Right Then MenuCombo = sender
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#Region " SelvaDor Standard Code "

    Public CurrentSearchForm As SearchForm

    Public BaseHeight As Short
    Public ShowProviders As Boolean = False

    Public Sub Init(ByVal SearchForm As SearchForm)

        Try

            CurrentSearchForm = SearchForm
            ' The field controls have to exist in pnlForm first, because every later step looks
            ' them up by name with FindControl.
            SearchForms.CreateFloatSearchForm(CurrentSearchForm, pnlForm, Me.pnlProgress)

            AttachLabelMoveHandlers()

            PaintSearchForm()
            ' Runs after the fields are built so that remembered entries can be loaded into their
            ' combos.
            LoadSearchTerms()

            Me.lvwProviders.Items.Clear()
            ' Each URL entry of pane 1 becomes a row with an empty first column, the name in
            ' column 1 and the description in column 2. Rows start checked, and code elsewhere
            ' identifies a site by the column 1 text.
            For Each URLEntry As SearchForms.URLEntry In CurrentSearchForm.Panes(1).URLs
                Dim ThisItem As ListViewItem = Me.lvwProviders.Items.Add("")
                ThisItem.SubItems.Add(URLEntry.Name)
                ThisItem.SubItems.Add(URLEntry.Desc)
                ThisItem.Checked = True
            Next
            If Me.lvwProviders.Items.Count > 0 Then Me.lvwProviders.Items(0).Selected = True

            ' Runs last so that a saved .pvd file overrides the default of all sites checked; if
            ' no file exists, every site stays checked.
            LoadSearchProviders()

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Hooks the field labels to the same drag handlers as the panels, so the window can also be
    ''' dragged by its labels. Labels that are not found, or whose control is not a Label, are
    ''' skipped.
    ''' </summary>
    Public Sub AttachLabelMoveHandlers()
        Try
            Dim Pane As SearchForms.Pane = CurrentSearchForm.Panes(1)
            For Each FieldLabel As SearchForms.FieldLabel In Pane.FieldLabels
                Dim CustomLabel As Control = SearchForms.FindControl(FieldLabel.Name, pnlForm)
                If Not CustomLabel Is Nothing AndAlso TypeOf CustomLabel Is Label Then
                    Dim oCustomLabel As Label = CustomLabel
                    AddHandler oCustomLabel.MouseDown, AddressOf GlobalMouseDown
                    AddHandler oCustomLabel.MouseMove, AddressOf GlobalMouseMove
                    AddHandler oCustomLabel.MouseUp, AddressOf GlobalMouseUp
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub PaintSearchForm()
        Try
            ' Bitmaps use 24-bit RGB, which has no alpha channel, so the corners are made
            ' see-through by filling them with the form's TransparencyKey colour.
            If Not i1 Is Nothing Then i1.Dispose()
            i1 = New Bitmap(Me.Width, pnlTop.Height, Imaging.PixelFormat.Format24bppRgb)
            pbTop.Image = i1
            If Not i2 Is Nothing Then i2.Dispose()
            i2 = New Bitmap(pnlBottom.Width, pnlBottom.Height, Imaging.PixelFormat.Format24bppRgb)
            pbBottom.Image = i2

            ' 166 is the x pixel at which the title text starts.
            PaintTop(pbTop, 166, Me.CurrentSearchForm.Name)
            PaintBottom(pbBottom)

            PaintImageUpper(mnuMain.BackgroundImage)
            PaintImageUpper(mnuMain.BackgroundImage)

            PaintImageLower(btnSearch.BackgroundImage)
            PaintImageLower(btnExit.BackgroundImage)

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tmrFirstFocus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFirstFocus.Tick
        Try
            ' The timer disables itself before doing anything, so focus is set only once, on the
            ' first tick.
            tmrFirstFocus.Enabled = False
            GotoFirstField()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub frmCustom_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            pnlProviders.Width = Me.Width - 6
            ' Column 2 takes the list width left over after columns 0 and 1 and a 22-pixel
            ' allowance, but never less than 10. For example, a width of 400 with columns of 20
            ' and 120 gives 400 - 20 - 120 - 22 = 238.
            lvwProviders.Columns(2).Width = Max(10, lvwProviders.Width - lvwProviders.Columns(0).Width - lvwProviders.Columns(1).Width - 22)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmOpenSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenSearch.Click
        Try
            ' Makes sure the form's Searches folder exists before the dialog lists it; if that
            ' fails, the open is abandoned.
            If CheckPath() = False Then Exit Sub
            With frmOpenSearch
                .Init(False, True, Me.CurrentSearchForm)
                ListSearchFolders(sFormsPath & CurrentSearchForm.Name & "\Searches\", .tvwFolders)
                .ShowEntries()
                .TopMost = bMiniTopmost
                .ShowDialog(Me)
                .TopMost = False
                If .DialogResult = DialogResult.OK Then
                    Dim ds As New DataSet
                    ' The file path is the selected folder's Tag plus the selected entry's text
                    ' plus .xml, so the dialog must return with a folder node and an entry
                    ' selected.
                    ds.ReadXml(.tvwFolders.SelectedNode.Tag & "\" & .lvwSearches.SelectedItems(0).Text & ".xml")
                    Dim dt As DataTable = ds.Tables("Items")
                    Dim cbo As ComboBox
                    Dim ctl As Control
                    Dim s As String

                    Dim Pane As SearchForms.Pane = CurrentSearchForm.Panes(1)
                    ' Each row pairs a control name (Item) with a saved value (Value). Rows whose
                    ' control is missing or is not a ComboBox are skipped, and empty values are
                    ' not restored.
                    For Each dr As DataRow In dt.Rows
                        ctl = SearchForms.FindControl(ColValue(dr, "Item"), pnlForm)
                        If Not ctl Is Nothing AndAlso TypeOf ctl Is ComboBox Then
                            cbo = ctl
                            s = ColValue(dr, "Value")
                            If s <> Nothing Then RestoreSearchWord(cbo, s)

                        End If
                    Next
                    dt.Dispose()
                    dt = Nothing
                    ds.Dispose()
                    ds = Nothing
                    ' The same base path without .xml locates the companion .pvd file, so the
                    ' sites that were checked when the search was saved are checked again.
                    LoadSearchProviders(.tvwFolders.SelectedNode.Tag & "\" & .lvwSearches.SelectedItems(0).Text)
                End If
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmSaveSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveSearch.Click

        Try
            If CheckPath() = False Then Exit Sub
            With frmSaveSearch
                ' The folder and include-results panel are set for a form search, not left as the
                ' last main-window save set them; form searches have no results to include.
                .CurrentBasePath = sFormsPath & CurrentSearchForm.Name & "\Searches\"
                .pnlInclude.Visible = False
                ListSearchFolders(sFormsPath & CurrentSearchForm.Name & "\Searches\", .tvwFolders)
                .txtName.Focus()
                .TopMost = bMiniTopmost
                .ShowDialog()
                .TopMost = False
                If .DialogResult = DialogResult.OK Then
                    'xml
                    Dim ds As New DataSet
                    ' One row per text or combo field that is not blank after trimming, holding
                    ' the field name and the trimmed text. Tsmopen reads these rows back through
                    ' the Item and Value columns.
                    Dim dt As DataTable = MakeCustomSearchTable("Items")
                    Dim cbo As ComboBox
                    Dim ctl As Control
                    Dim Pane As SearchForms.Pane = CurrentSearchForm.Panes(1)
                    For Each Field As SearchForms.Field In Pane.Fields
                        If Field.FieldType = SearchForms.Field.FieldTypes.FT_TEXT Or _
                           Field.FieldType = SearchForms.Field.FieldTypes.FT_COMBO Then
                            ctl = SearchForms.FindControl(Field.Name, pnlForm)
                            If Not ctl Is Nothing AndAlso TypeOf ctl Is ComboBox Then
                                cbo = ctl
                                If Trim(cbo.Text) <> Nothing Then dt.Rows.Add(Field.Name, Trim(cbo.Text))
                            End If
                        End If
                    Next
                    ds.Tables.Add(dt)
                    ds.WriteXml(.CurrentFolder & "\" & .txtName.Text & ".xml")
                    dt.Dispose()
                    dt = Nothing
                    ds.Dispose()
                    ds = Nothing
                    ' The checked sites are written next to the .xml file under the same name with
                    ' .pvd, forming the pair that the open handler loads.
                    SaveSearchProviders(.CurrentFolder & "\" & .txtName.Text)
                End If
            End With
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExit.Click
        Try
            ' Hides the window instead of closing it, with Cancel as the result, so this instance
            ' and its state can be shown again.
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmShowProviders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowProviders.Click
        Try
            ' Toggles the site list. The window height changes by the provider panel's height, and
            ' the bottom bar moves by the same amount so that it stays at the bottom edge.
            ShowProviders = Not ShowProviders
            If ShowProviders Then
                tsmShowProviders.Text = "Hide Sites"
                Me.Height = Me.Height + pnlProviders.Height
                pnlBottom.Top = pnlBottom.Top + pnlProviders.Height
            Else
                tsmShowProviders.Text = "Show Sites"
                Me.Height = Me.Height - pnlProviders.Height
                pnlBottom.Top = pnlBottom.Top - pnlProviders.Height
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmRemoveField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemoveField.Click
        ' Removal keeps the selection in place: it selects the same index, or the previous one if
        ' the last item was removed. For example, removing index 2 from three items leaves two,
        ' and 2 is not less than 2, so index 1 is selected.
        Dim ix As Short = MenuCombo.SelectedIndex
        Try
            If ix > -1 Then
                MenuCombo.Items.RemoveAt(ix)
                If MenuCombo.Items.Count > 0 Then
                    If ix < MenuCombo.Items.Count Then
                        MenuCombo.SelectedIndex = ix
                    Else
                        MenuCombo.SelectedIndex = ix - 1
                    End If
                End If
                ' In main-window mode the terms are saved from the main window's search panel;
                ' otherwise they are saved from this window's pnlForm.
                If FormMode = FormModes.FM_MAIN Then
                    SaveFormSearchTerms(frmSelvaDor.pnlSearchForm)
                Else
                    SaveFormSearchTerms(pnlForm)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmClearField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClearFields.Click
        Try
            ' Clears both the saved list and the text being edited, but only after the user
            ' confirms.
            If MsgBox("Clear all Entries?", MsgBoxStyle.YesNo, "Confirm List Reset") = MsgBoxResult.Yes Then
                MenuCombo.Items.Clear()
                MenuCombo.Text = Nothing
                If FormMode = FormModes.FM_MAIN Then
                    SaveFormSearchTerms(frmSelvaDor.pnlSearchForm)
                Else
                    SaveFormSearchTerms(pnlForm)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmEditField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEditFields.Click
        Dim ix As Short
        Try
            If MenuCombo.Items.Count = 0 Then
                MsgBox("There are no Entries to edit")
            Else
                With frmEditEntries
                    .Text = "Edit Entries"
                    .lstEntries.Items.Clear()
                    ' The entries are copied into the edit dialog. On OK the combo's list is
                    ' replaced in the dialog's order and its selection is copied back, then the
                    ' terms are saved.
                    For ix = 0 To MenuCombo.Items.Count - 1
                        .lstEntries.Items.Add(MenuCombo.Items(ix))
                    Next
                    .lstEntries.SelectedIndex = MenuCombo.SelectedIndex
                    .TopMost = bMiniTopmost
                    If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        MenuCombo.Items.Clear()
                        For ix = 0 To .lstEntries.Items.Count - 1
                            MenuCombo.Items.Add(.lstEntries.Items(ix))
                        Next
                        MenuCombo.SelectedIndex = .lstEntries.SelectedIndex
                        If FormMode = FormModes.FM_MAIN Then
                            SaveFormSearchTerms(frmSelvaDor.pnlSearchForm)
                        Else
                            SaveFormSearchTerms(pnlForm)
                        End If
                    End If
                    .TopMost = False
                End With
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' If FormSearchTerms returns nothing for the panel, no search is run.
            If FormSearchTerms(pnlForm) = Nothing Then
                MsgBox("No search terms have been entered.")
                Exit Sub
            End If
            ' Any earlier run is stopped first, so its timer and providers cannot overlap with the
            ' new one.
            StopSearch()
            Me.pnlProgress.Visible = True
            Me.pnlProgress.BringToFront()
            Me.lblStatus.Text = "Finding..."
            Me.lblStatus.Visible = True
            Me.lblStatus.Refresh()
            ' The current field values are added to the remembered entries and saved before the
            ' URLs are built and launched.
            AddFormSearchTerms(pnlForm)
            SaveFormSearchTerms(pnlForm)
            StartSearch()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnStopSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopSearch.Click
        Try
            StopSearch()
            pnlProgress.Visible = False
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            ' Saves the checked sites to the form's default .pvd file, so the next Init restores
            ' them.
            SaveSearchProviders()
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Function CheckPath() As Boolean
        Try
            ' Dir returns an empty result when the directory is missing, and then the folder is
            ' created. A creation error returns False, which stops the save or open that called
            ' this.
            If Dir(sFormsPath & CurrentSearchForm.Name & "\Searches", FileAttribute.Directory) = Nothing Then
                MkDir(sFormsPath & CurrentSearchForm.Name & "\Searches")
            End If
            Return True
        Catch ex As Exception
            LogError(ex)
            Return False
        End Try
    End Function

    Private Sub LoadSearchTerms()
        Dim ctl As Control = Nothing
        Dim cbo As ComboBox = Nothing
        Try
            ' The .mem file has a line "#" followed by a control name, then one entry per line for
            ' that control. The combo's existing items are cleared when its header line is read.
            Dim sFile As String = sFormsPath & CurrentSearchForm.Name & "\" & CurrentSearchForm.Name & ".mem"
            If Dir(sFile) <> Nothing Then
                Dim sr As New IO.StreamReader(sFile)
                Dim s As String
                While Not sr.EndOfStream
                    s = sr.ReadLine
                    ' Lines of one character or less are ignored. A header naming a control that
                    ' is missing or is not a combo sets cbo to Nothing, so the entries under it
                    ' are dropped until the next header.
                    If Len(s) > 1 AndAlso Strings.Left(s, 1) = "#" Then
                        ctl = SearchForms.FindControl(Strings.Right(s, Len(s) - 1), pnlForm)
                        If Not ctl Is Nothing AndAlso TypeOf ctl Is ComboBox Then
                            cbo = ctl
                            cbo.Items.Clear()
                        Else
                            cbo = Nothing
                        End If
                    ElseIf Len(s) > 1 And Not cbo Is Nothing Then
                        ' Entries are trimmed and added only if they are not already in the combo,
                        ' so repeated lines do not create duplicates.
                        If Not InCbo(cbo, Trim(s)) Then cbo.Items.Add(Trim(s))
                    End If
                End While
                sr.Close()
                sr.Dispose()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#Region "Load and Save Form Search Providers "

    Private Sub SaveSearchProviders(Optional ByVal SearchFile As String = Nothing)
        Try
            Dim file As String
            ' If a search path is given, the file is that path plus .pvd; otherwise it is the
            ' form's default .pvd file inside the form's folder.
            If SearchFile <> Nothing Then
                file = SearchFile & ".pvd"
            Else
                file = sFormsPath & CurrentSearchForm.Name & "\" & CurrentSearchForm.Name & ".pvd"
            End If
            Dim sw As New IO.StreamWriter(file)
            For Each li As ListViewItem In lvwProviders.CheckedItems
                ' One site name (column 1 text) is written per line, for checked sites only.
                sw.WriteLine(li.SubItems(1).Text)
            Next
            sw.Close()
            sw.Dispose()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub


    Private Sub LoadSearchProviders(Optional ByVal SearchFile As String = Nothing)
        Try
            Dim file As String
            If SearchFile <> Nothing Then
                file = SearchFile & ".pvd"
            Else
                file = sFormsPath & CurrentSearchForm.Name & "\" & CurrentSearchForm.Name & ".pvd"
            End If
            ' If the file is missing, the current checks are left untouched. If it exists, every
            ' site is unchecked first, so only the names listed in the file end up checked.
            If Dir(file) <> Nothing Then
                Dim li As ListViewItem
                For Each li In lvwProviders.CheckedItems
                    li.Checked = False
                Next
                Dim sr As New IO.StreamReader(file)
                Dim s As String
                While Not sr.EndOfStream
                    s = sr.ReadLine
                    If Len(s) > 1 Then
                        For Each li In lvwProviders.Items
                            ' The first row whose name matches exactly is checked. Names not in
                            ' the list, and lines of one character or less, are ignored.
                            If li.SubItems(1).Text = s Then
                                li.Checked = True
                                Exit For
                            End If
                        Next
                    End If
                End While
                sr.Close()
                sr.Dispose()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region "Search"

    Private Sub StartSearch()
        Try
            ' A form with no URL entries in pane 1 starts nothing, and the progress panel shown by
            ' the search button stays visible.
            If CurrentSearchForm.Panes(1).URLs.Count > 0 Then
                SearchCustomForm()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub SearchCustomForm()

        Dim Title As String
        Dim cURLs As New Collection
        Dim TitleList As New Collection
        Try
            ' Reset order matters: the group is emptied and made the shared ActiveGroup, and the
            ' provider collection and launch counter are cleared, before any entries are added.
            CurrentFormGroup.Providers.Clear()
            CurrentFormGroup.Completed = 0
            ActiveGroup = CurrentFormGroup
            CurrentFormProviders.Clear()
            GroupIndex = 0
            For Each URLEntry As SearchForms.URLEntry In CurrentSearchForm.Panes(1).URLs
                ' Only sites checked in lvwProviders are used. The value returned by
                ' FillSearchFormURL is kept both as the Provider's title and as the URL that the
                ' group entry will launch.
                If ProviderChecked(URLEntry.Name) Then
                    cURLs.Add(URLEntry.Name)
                    Title = FillSearchFormURL(URLEntry, Me.pnlForm)
                    TitleList.Add(Title)
                    Dim p As Provider = New Provider(URLEntry.Name, "", False, False, Title)
                    p.Killed = False
                    p.CurrentCount = 0
                    ' Providers are keyed by site name, so that FindProvider and StopSearch can
                    ' find them again from a group entry's ProviderName.
                    CurrentFormProviders.Add(p, p.Name)
                    Dim GroupEntry As ProviderGroupEntry = New ProviderGroupEntry(URLEntry.Name, Title)
                    GroupEntry.URL = Title
                    Debug.WriteLine(" -   filled url for " & URLEntry.Name & ": " & GroupEntry.URL)
                    CurrentFormGroup.Providers.Add(GroupEntry)
                End If
            Next

            CurrentSearchEntry.Init(CurrentSearchForm.Name, cURLs, TitleList)
            ShowProgressPanel()

            ' Each tick launches the next URL, so WebLaunchDelay sets the gap between browser
            ' launches.
            Me.tmrGroup.Interval = WebLaunchDelay
            Me.tmrGroup.Start()

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub ShowProgressPanel()
        Try
            Me.pnlProgress.Visible = True
            Me.pnlProgress.BringToFront()
            Me.lblStatus.Text = "Finding..."
            Me.pnlProgress.Refresh()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tmrGroupTick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrGroup.Tick
        Try
            ' GroupIndex is advanced before the lookup, so the entries read are 1 through Count.
            ' When it equals Count, the timer stops and the progress panel is hidden. For example,
            ' with three entries, ticks 1 to 3 launch URLs and tick 4 stops.
            If GroupIndex = ActiveGroup.Providers.Count Then
                tmrGroup.Stop()
                pnlProgress.Visible = False
            Else
                GroupIndex += 1
                Dim GroupEntry As ProviderGroupEntry = ActiveGroup.Providers(GroupIndex)

                ' The status text shows how many entries have been launched out of the total, for
                ' example "2/3".
                Me.lblStatus.Text = "Finding...   " & GroupIndex & "/" & ActiveGroup.Providers.Count & " done"
                Me.lblStatus.Refresh()
                LaunchBrowserSearch(GroupEntry.URL)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ' Make a separate browses sub so provs and custom forms can both use
    ' a. custom forms don't get added to browse history.
    Private Sub LaunchBrowserSearch(ByVal URL As String)
        ' With the default choice, the URL is passed straight to the shell, which opens it with
        ' the system's handler. The other choices run a configured browser executable with the URL
        ' as its argument; the user option puts its argument prefix directly in front of the URL.
        Try
            Select Case ResultsDest
                Case BrowserTypes.BT_EXPLORER
                    Process.Start(URL)
                Case BrowserTypes.BT_FIREFOX
                    Process.Start(sFireFoxPath & "firefox.exe", "-new-tab " & URL)
                Case BrowserTypes.BT_OPERA
                    Process.Start(sOperaPath & "opera.exe", URL)
                Case BrowserTypes.BT_FLOCK
                    Process.Start(sFlockPath & "flock.exe", URL)
                Case BrowserTypes.BT_CHROME
                    Process.Start(sChromePath & "chrome.exe", URL)
                Case BrowserTypes.BT_USER
                    Process.Start(sUserBrowser, sUserBrowserArgs & URL)
            End Select
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub StopSearch()
        Dim prov As Provider = Nothing
        Try
            ' Stopping the timer prevents further launches. Each provider in the active group is
            ' then marked Killed and its WebClient is disposed and released.
            tmrGroup.Stop()
            pnlProgress.Visible = False
            lblStatus.Text = ""
            If Not ActiveGroup Is Nothing Then
                For Each GroupEntry As ProviderGroupEntry In ActiveGroup.Providers
                    prov = FindProvider(GroupEntry.ProviderName)
                    If Not prov Is Nothing Then
                        prov.Killed = True
                        If Not prov.WebClient Is Nothing Then
                            prov.WebClient.Dispose()
                            prov.WebClient = Nothing
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Returns the check state of the first row whose column 1 text matches the name, or False if
    ''' no row matches or an error occurs.
    ''' </summary>
    Private Function ProviderChecked(ByVal ProviderName As String)
        Try
            For Each li As ListViewItem In lvwProviders.Items
                If li.SubItems(1).Text = ProviderName Then Return li.Checked
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
        Return False
    End Function

    Private Sub GotoFirstField()
        Try
            For Each Ctl As Control In pnlForm.Controls
                ' Focus goes to the first control in pnlForm with TabIndex 0; if none has it,
                ' focus does not change.
                If Ctl.TabIndex = 0 Then
                    Ctl.Focus()
                    Exit Sub
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Function FindProvider(ByVal ProviderName As String) As Provider
        Try
            If ProviderName <> Nothing Then
                ' Returns Nothing for an empty name, or for a name that is not a key in
                ' CurrentFormProviders.
                If CurrentFormProviders.Contains(ProviderName) Then Return CurrentFormProviders(ProviderName)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
        Return Nothing
    End Function

    Private Sub PaintTop(ByVal pb As Windows.Forms.PictureBox, ByVal TitleLeft As Short, ByVal Title As String)
        Try
            Dim i As Bitmap, g As Graphics
            Dim H As Short, W As Short
            Dim rcgrad As Rectangle
            Dim TopBrush As Drawing2D.LinearGradientBrush
            i = pb.Image
            g = Graphics.FromImage(i)
            ' H and W are the last pixel row and column of the top panel, so the border lines sit
            ' on its edges.
            H = pnlTop.Height - 1
            W = pnlTop.Width - 1
            g.Clear(TransparencyKey)

            ' The top edge and the side lines start 4 pixels in from the corners, leaving room for
            ' the 8-pixel arcs drawn after the gradient fill.
            g.DrawLine(Pens.Gray, 4, 0, W - 4, 0)
            g.DrawLine(Pens.Gray, 0, 4, 0, pnlTop.Height - 1)
            g.DrawLine(Pens.Gray, W, 4, W, pnlTop.Height - 1)
            g.DrawLine(Pens.Gray, 0, pnlTop.Height - 1, W - 1, pnlTop.Height - 1)

            rcgrad = New Rectangle(0, 0, W - 1, pnlTop.Height)
            TopBrush = New Drawing2D.LinearGradientBrush(rcgrad, Color.White, Color.SteelBlue, Drawing2D.LinearGradientMode.Vertical)
            ' The white-to-steel-blue fill starts 1 pixel in so it does not cover the border
            ' lines. The arcs are drawn after it so they stay visible on top.
            g.FillRectangle(TopBrush, 1, 1, W - 1, H - 1)
            TopBrush.Dispose()

            g.DrawArc(Pens.Gray, 0, 0, 8, 8, 180, 90)
            g.DrawArc(Pens.Gray, W - 8, 0, 8, 8, 270, 90)

            g.DrawString("selvaDor - " & Title, metaFont, Brushes.Navy, TitleLeft, 2)

            pb.Refresh()
            g.Dispose()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub PaintImageUpper(ByVal i As Bitmap)
        Try
            Dim g As Graphics = Graphics.FromImage(i)
            Dim rcgrad As New Rectangle(0, 0, i.Width, pnlTop.Height)
            Dim LowerBrush As New Drawing2D.LinearGradientBrush(rcgrad, Color.White, Color.SteelBlue, Drawing2D.LinearGradientMode.Vertical)
            ' Fills the given image with the same vertical gradient as the top bar, so the menu
            ' background blends with the title area.
            g.FillRectangle(LowerBrush, 0, 1, pnlTop.Width - 2, pnlTop.Height + 1)
            LowerBrush.Dispose()
            g.Dispose()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub PaintImageLower(ByVal i As Bitmap)
        Try
            Dim g As Graphics = Graphics.FromImage(i)
            Dim rcgrad As New Rectangle(0, 0, i.Width, pnlBottom.Height)
            ' Uses the reverse gradient of the top bar, steel blue to white, matching the bottom
            ' bar behind the buttons.
            Dim LowerBrush As New Drawing2D.LinearGradientBrush(rcgrad, Color.SteelBlue, Color.White, Drawing2D.LinearGradientMode.Vertical)
            g.FillRectangle(LowerBrush, 1, 1, pnlBottom.Width - 2, pnlBottom.Height - 1)
            LowerBrush.Dispose()
            g.Dispose()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub PaintBottom(ByVal pb As System.Windows.Forms.PictureBox)
        Dim i As Bitmap = pb.Image
        Dim H As Short, W As Short
        Dim g As Graphics = Graphics.FromImage(i)
        Dim bottomBrush As Drawing2D.LinearGradientBrush
        Dim rcgrad As Rectangle

        H = pnlBottom.Height - 1
        W = pnlBottom.Width - 1
        Try
            ' Mirrors PaintTop: after clearing to the transparency colour, the side lines stop 4
            ' pixels short of the bottom, and 8-pixel arcs round the two lower corners.
            g.Clear(TransparencyKey)

            g.DrawLine(Pens.Gray, 0, 0, W, 0)
            g.DrawLine(Pens.Gray, 0, 0, 0, H - 4)
            g.DrawLine(Pens.Gray, W, 0, W, H - 4)
            g.DrawLine(Pens.Gray, 4, pnlBottom.Height - 1, W - 4, H)

            rcgrad = New Rectangle(0, 0, W - 1, pnlBottom.Height)
            bottomBrush = New Drawing2D.LinearGradientBrush(rcgrad, Color.SteelBlue, Color.White, Drawing2D.LinearGradientMode.Vertical)

            g.FillRectangle(bottomBrush, 1, 1, W - 1, H - 1)
            bottomBrush.Dispose()
            g.DrawArc(Pens.Gray, 0, H - 8, 8, 8, 90, 90)
            g.DrawArc(Pens.Gray, W - 8, H - 8, 8, 8, 0, 90)

            pb.Refresh()
            g.Dispose()
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#Region "Move Code"

    Private Sub GlobalMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, lblProvidersHeader.MouseDown, mnuMain.MouseDown, pnlForm.MouseDown, pbTop.MouseDown, pbBottom.MouseDown
        Try
            ' Uses screen coordinates rather than e.Location, because the same handler serves
            ' several child controls whose local coordinates differ.
            xStart = Control.MousePosition.X
            yStart = Control.MousePosition.Y
            LeftStart = Me.Left
            TopStart = Me.Top
            bMoving = True
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub GlobalMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, lblProvidersHeader.MouseMove, mnuMain.MouseMove, pnlForm.MouseMove, pbTop.MouseMove, pbBottom.MouseMove
        Try
            If bMoving Then
                ' A move with no button pressed ends the drag, which covers a release that
                ' happened outside the handled controls.
                If e.Button = System.Windows.Forms.MouseButtons.None Then
                    bMoving = False
                Else
                    ' The new position is the saved location plus the mouse's movement since
                    ' mouse-down. For example, a start X of 500 with Left at 100 and the mouse now
                    ' at 530 gives Left = 100 - (500 - 530) = 130.
                    Me.Left = LeftStart - (xStart - Control.MousePosition.X)
                    Me.Top = TopStart - (yStart - Control.MousePosition.Y)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub GlobalMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp, mnuMain.MouseUp, pnlForm.MouseUp, lblProvidersHeader.MouseUp, pbTop.MouseUp, pbBottom.MouseUp
        ' Ends the drag so that later mouse moves no longer reposition the window.
        bMoving = False
    End Sub

#End Region

#End Region

End Class
