' Backs the options dialog. ShowOptions copies the program's global settings into the controls,
' and the main paste menu into a list. The user then edits them. On OK, ValidateOptions checks the
' numeric fields and SaveOptions writes everything back to the globals, persists it and rebuilds
' the paste menu. Cancel only hides the form, so the globals stay as they were, but the controls
' keep their unsaved edits until ShowOptions runs again. Editing the category access list is gated
' by a password held in AccessPwd.
Option Explicit On
Imports infralution.Licensing

Public Class frmOptions

#Region "Options Window"
    ''' <summary>
    ''' Must run before each display, because a cancelled session leaves edited values in the
    ''' controls. An exception stops the copying at that point, so later tabs keep whatever they
    ''' last showed.
    ''' </summary>
    Public Sub ShowOptions()

        'Show all the settings in the Options Window
        Try

            'General tab
            txtResultLimitProvider.Text = ResultLimitProvider
            txtResultLimitTotal.Text = ResultLimitTotal
            chkBaseURLs.Checked = bBaseURLs
            chkCheckFavURLs.Checked = bCheckFavURLs
            chkFastExit.Checked = bFastExit
            updDays.Value = CacheDayLimit
            txtZipCode.Text = LocalZip

            'Window Mode Tab tab
            chkSources.Checked = bShowSources
            chkSiteTester.Checked = bPreTest
            ' SaveOptions reads SelectedItem back into CurrentSiteChecker, so whatever this
            ' selects is what gets stored on OK.
            cboSiteTester.SelectedItem = CurrentSiteChecker
            txtTextFetchLimit.Text = FetchTextLimit
            chkTopMost.Checked = bMiniTopmost
            chkCheckersBrw.Checked = bShowCheckersBrw
            chkSourcesBrw.Checked = bShowSourcesBrw

            'Browsers tab
            lblExplorerPath.Text = sExplorerPath
            lblFireFoxPath.Text = sFireFoxPath
            lblOperaPath.Text = sOperaPath
            lblFlockPath.Text = sFlockPath
            txtChromePath.Text = sChromePath
            txtOtherPath.Text = sUserBrowser
            txtOtherParam.Text = sUserBrowserArgs
            txtOtherName.Text = sUserBrowserName

            'Performance tab
            txtBrowserPause.Text = BrowserLaunchDelay
            txtWebSearchPause.Text = WebLaunchDelay
            txtBrowserMax.Text = BrowserLimit
            updTimeOut.Value = TimeOutLimit
            txtBrowserBusy.Text = BusyLimit

            'Categories tab
            Dim oCat As Category
            Dim n As Short
            ' For example, with AccessList "News.Sports" the search text is ".News.Sports.". A
            ' category named "Sport" looks for ".Sport." and stays unchecked, while "sports"
            ' matches.
            For n = 0 To chlCategories.Items.Count - 1
                oCat = chlCategories.Items(n)
                ' AccessList holds the allowed category names joined with dots, as written by
                ' SaveOptions. The test is a case-insensitive text search, so only a whole name
                ' between dots counts as checked.
                chlCategories.SetItemChecked(n, InStr("." & AccessList & ".", "." & oCat.Name & ".", CompareMethod.Text) <> 0)
            Next
            ' Clearing the box raises txtPassword_TextChanged. The lock state is set after this
            ' line, so the block below decides the final state.
            txtPassword.Text = Nothing

            ' In VB, = treats Nothing and "" alike, so an empty password also counts as none and
            ' leaves the list editable.
            If AccessPwd = Nothing Then
                chlCategories.Enabled = True
                lblUnlockPassword.Visible = False
                lblSetPassword.Visible = True
            Else
                chlCategories.Enabled = False
                lblUnlockPassword.Visible = True
                lblSetPassword.Visible = False
            End If

            'Paste Values
            ShowPasteValues()

        Catch oExcept As Exception
            LogError(oExcept, Nothing, Nothing)
        End Try

    End Sub

#Region "General"

    Private Sub btnClearCache_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearCache.Click
        Try
            ' Nothing is removed unless the user confirms with OK.
            If MsgBox("Clear entire Results Cache?", MsgBoxStyle.OkCancel, "Confirm Cache Clear") = MsgBoxResult.Ok Then
                ' The cached searches and the saved web pages go; the empty WebPages folder is made
                ' again, and the full window's list of cached searches is refilled (now empty).
                ClearFolder(sCachePath)
                MkDir(sWebPagesPath)
                RestoreCacheList(False)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region "Window Mode"
    'Colors and Fonts
    Private Sub btnFontsColors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFontsColors.Click
        'Choose Font size and colors

        'Show the Font-Color Mini-Window
        Try
            ' Init runs before Show so the window starts from the current settings. TopMost is
            ' copied so the window is not hidden behind this one when it is topmost. Show is
            ' modeless, so this dialog stays usable.
            With My.Forms.frmColorFont
                .Init()
                .TopMost = Me.TopMost
                .Show()
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub
    Private Sub btnFontsColorsWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFontsColorsWeb.Click
        'Choose Web mode Font size and colors

        'Show the Font-Color Mini-Window
        Try
            With My.Forms.frmColorFontWeb
                .Init()
                .TopMost = Me.TopMost
                .Show()
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region "Browsers"
    ''' <summary>
    ''' Each browser button starts the folder dialog at Program Files. On OK it stores the chosen
    ''' folder with a trailing backslash, e.g. C:\Apps\Browser becomes "C:\Apps\Browser\". Only the
    ''' control changes here; SaveOptions copies it to the global on OK.
    ''' </summary>
    Private Sub btnExplorerPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExplorerPath.Click
        'Set location of Internet Brower executables
        'Used to launch hyperlinks from SelvaDor
        Try
            With fbdBrowsers
                .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
                .Description = "Select the Explorer application folder"
                If .ShowDialog() = DialogResult.OK Then
                    lblExplorerPath.Text = .SelectedPath & "\"
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Private Sub btnFireFoxPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFireFoxPath.Click
        Try
            With fbdBrowsers
                .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
                .Description = "Select the FireFox application folder"
                If .ShowDialog() = DialogResult.OK Then
                    lblFireFoxPath.Text = .SelectedPath & "\"
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Private Sub btnOperaPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOperaPath.Click
        Try
            With fbdBrowsers
                .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
                .Description = "Select the Opera application folder"
                If .ShowDialog() = DialogResult.OK Then
                    lblOperaPath.Text = .SelectedPath & "\"
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Private Sub btnFlockPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFlockPath.Click
        Try
            With fbdBrowsers
                .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
                .Description = "Select the Flock application folder"
                If .ShowDialog() = DialogResult.OK Then
                    lblFlockPath.Text = .SelectedPath & "\"
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Chrome's path goes to a text box, not a label, so it can also be typed in by hand.
    ''' </summary>
    Private Sub btnChromePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChromePath.Click
        Try
            With fbdBrowsers
                .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
                .Description = "Select the Chrome application folder"
                If .ShowDialog() = DialogResult.OK Then
                    txtChromePath.Text = .SelectedPath & "\"
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the browser executable and suggests a menu name from its file name through
    ''' FileNameOnly. The name stays editable, and ValidateOptions insists on one whenever a path is
    ''' set.
    ''' </summary>
    Private Sub btnOtherPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOtherPath.Click
        'Point to the Executable location for the User Browser

        Try
            Dim fdlg As OpenFileDialog
            fdlg = New OpenFileDialog
            With fdlg
                .Title = "Browser Executable Location"
                .InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
                .Multiselect = False
                .Filter = "Program files (*.exe)|*.exe|All files (*.*)|*.*"
                .RestoreDirectory = True
                If .ShowDialog() = DialogResult.OK Then
                    txtOtherPath.Text = .FileName
                    txtOtherName.Text = FileNameOnly(txtOtherPath.Text, FileNameExt.EXT_DROP)
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' The clear buttons only empty the controls. The stored paths change only when OK saves.
    ''' </summary>
    Private Sub btnClearExplorer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearExplorer.Click
        Try
            lblExplorerPath.Text = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Private Sub btnClearFirefox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFirefox.Click
        Try
            lblFireFoxPath.Text = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub
    Private Sub btnClearOpera_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearOpera.Click
        Try
            lblOperaPath.Text = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub
    Private Sub btnClearFlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearFlock.Click
        Try
            lblFlockPath.Text = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub
    Private Sub btnClearChrome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearChrome.Click
        Try
            txtChromePath.Text = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' All three fields are cleared together, so the path-without-name check in ValidateOptions
    ''' cannot trip on leftovers.
    ''' </summary>
    Private Sub btnClearUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearUser.Click
        Try
            txtOtherPath.Text = Nothing
            txtOtherParam.Text = Nothing
            txtOtherName.Text = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub
#End Region

#Region "Categories"

    ''' <summary>
    ''' Unlocks the category list as soon as the typed text equals AccessPwd. Nothing locks it again
    ''' if the text later differs; only ShowOptions does that. Once the list is unlocked,
    ''' SaveOptions stores whatever the box then holds as the new password, so emptying it removes
    ''' the password.
    ''' </summary>
    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        'Enable Categories Listbox if password is correct
        Try
            If txtPassword.Text = AccessPwd Then
                chlCategories.Enabled = True
                lblUnlockPassword.Visible = False
                lblSetPassword.Visible = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region "OK/Cancel"

    ''' <summary>
    ''' Validation stops at the first problem, shows its message and keeps the dialog open.
    ''' Otherwise the options are saved and the form is hidden rather than closed, so the same
    ''' instance can be shown again.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'Save all the Option settings
        Dim Message As String = Nothing
        Try

            Message = ValidateOptions()
            ' A message of "" is also treated as no error.
            If Message <> Nothing Then
                MsgBox(Message)
                Exit Sub
            Else
                SaveOptions()
                Me.DialogResult = DialogResult.OK
                Me.Hide()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub
    ''' <summary>
    ''' Neither the globals nor the paste menu are touched. Those are written only through
    ''' SaveOptions.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        'Close the window without saving anything
        Try
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Checks the fields in tab order and returns the first failure message, or Nothing when all
    ''' pass. An exception is logged and then Nothing is returned, which btnOK_Click handles as a
    ''' pass.
    ''' </summary>
    Private Function ValidateOptions() As String

        Dim Message As String = Nothing
        Try

            If Not TestVal("Provider Result Limit", txtResultLimitProvider.Text, Message) Then
                Return Message
            End If
            If Not TestVal("Total Result Limit", txtResultLimitTotal.Text, Message) Then
                Return Message
            End If
            ' The up-down Value is passed where TestVal expects text, so it goes through implicit
            ' conversion to String.
            If Not TestVal("Cache Time Limit", updDays.Value, Message) Then
                Return Message
            End If
            If Not TestVal("Text Fetch character limit", txtTextFetchLimit.Text, Message) Then
                Return Message
            End If
            ' Only a path without a name is refused; a name without a path passes.
            If txtOtherPath.Text <> Nothing And txtOtherName.Text = Nothing Then
                Return "Please enter a menu name for the browser: " & FileNameOnly(txtOtherPath.Text, FileNameExt.EXT_DROP)
            End If

            If Not TestVal("Browser Result Launch Delay", txtBrowserPause.Text, Message) Then
                Return Message
            End If
            If Not TestVal("Group Web Search Launch Delay", txtWebSearchPause.Text, Message) Then
                Return Message
            End If
            If Not TestVal("Total Browser Limit", txtBrowserMax.Text, Message) Then
                Return Message
            End If
            If Not TestVal("Active Browser Limit", txtBrowserBusy.Text, Message) Then
                Return Message
            End If
            ' Equal limits are allowed. For example, Active 5 with Total 3 is refused, while 3 and
            ' 3 pass.
            If Val(txtBrowserBusy.Text) > Val(txtBrowserMax.Text) Then
                Return "The number of Active Browsers cannot exceed the number of Total Browsers"
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return Nothing
    End Function
    ''' <summary>
    ''' Returns True for a numeric value of at least 1. On failure it sets Message through ByRef and
    ''' returns False; Message is left alone on success. For example, "abc" fails IsNumeric, and
    ''' "0.5" is numeric but fails the Val &lt; 1 test. An exception is logged and the value still
    ''' counts as valid.
    ''' </summary>
    Private Function TestVal(ByVal Who As String, ByVal ValText As String, ByRef Message As String) As Boolean
        'Test a field for numeric > 0
        Try

            If Not IsNumeric(ValText) Then
                Message = Who & " must be a number."
                Return False
            End If
            If Val(ValText) < 1 Then
                Message = Who & " must be greater than zero."
                Return False
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return True
    End Function
    ''' <summary>
    ''' Copies every control into its global, then persists and applies the result. SaveUserOptions
    ''' and SetBrowserAvailability run last, after every global, including the browser paths, has
    ''' been assigned.
    ''' </summary>
    Private Sub SaveOptions()

        'Save settings to the registry
        Dim oCat As Category

        Try

            'General tab
            ResultLimitProvider = Val(txtResultLimitProvider.Text)
            ResultLimitTotal = Val(txtResultLimitTotal.Text)
            ' SetLimits takes the total first and the per-provider limit second, the reverse of
            ' the field order above.
            pLib.SetLimits(ResultLimitTotal, ResultLimitProvider)
            bCheckFavURLs = chkCheckFavURLs.Checked
            bFastExit = chkFastExit.Checked
            CacheDayLimit = updDays.Value
            LocalZip = txtZipCode.Text

            'Window tab
            bMiniTopmost = chkTopMost.Checked
            bBaseURLs = chkBaseURLs.Checked
            bShowCheckersBrw = chkCheckersBrw.Checked
            bShowSourcesBrw = chkSourcesBrw.Checked
            bShowSources = chkSources.Checked
            bPreTest = chkSiteTester.Checked
            CurrentSiteChecker = cboSiteTester.SelectedItem
            FetchTextLimit = Val(txtTextFetchLimit.Text)

            'Browsers tab
            sExplorerPath = lblExplorerPath.Text
            sFireFoxPath = lblFireFoxPath.Text
            sOperaPath = lblOperaPath.Text
            sFlockPath = lblFlockPath.Text
            sChromePath = txtChromePath.Text
            sUserBrowser = txtOtherPath.Text
            sUserBrowserArgs = txtOtherParam.Text
            sUserBrowserName = txtOtherName.Text

            'Performance tab
            BrowserLaunchDelay = Val(txtBrowserPause.Text)
            WebLaunchDelay = Val(txtWebSearchPause.Text)
            BrowserLimit = Val(txtBrowserMax.Text)
            BusyLimit = Val(txtBrowserBusy.Text)
            TimeOutLimit = updTimeOut.Value

            'Categories tab
            If chlCategories.Enabled Then
                AccessList = ""
                For Each oCat In chlCategories.CheckedItems
                    If AccessList <> "" Then
                        AccessList = AccessList & "."
                    End If
                    AccessList = AccessList & oCat.Name
                Next
                AccessPwd = txtPassword.Text
            End If

            'Paste Values
            StorePasteValues()

            SaveUserOptions()
            SetBrowserAvailability()

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region
#End Region

#Region "Paste Values"
    ''' <summary>
    ''' Rebuilds the list from the main window's paste drop-down. Each menu item's Text becomes the
    ''' name column and its Tag becomes the value column. Entries that are not menu items, and the
    ''' item tagged "Add Paste Item...", are left out. Edits made in the list reach the menu only
    ''' through StorePasteValues on OK.
    ''' </summary>
    Public Sub ShowPasteValues()

        Dim oItem As Object
        Dim oMenuItem As ToolStripMenuItem
        Dim oListItem As ListViewItem
        Dim cVal As String

        Try

            ' Clearing first keeps rows from an earlier showing from being doubled.
            lvwPasteValues.Items.Clear()
            For Each oItem In frmSelvaDor.tsbPaster.DropDownItems
                If TypeOf oItem Is ToolStripMenuItem Then
                    oMenuItem = oItem
                    cVal = oMenuItem.Tag
                    If cVal <> "Add Paste Item..." Then
                        oListItem = lvwPasteValues.Items.Add(oMenuItem.Text)
                        oListItem.SubItems.Add(cVal)
                    End If
                End If
            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Private Sub StorePasteValues()
        'Rebuild the main window's paste menu from the list
        Dim oListItem As ListViewItem
        Dim oMenuItem As ToolStripMenuItem

        Try
            ' Clearing removes every drop-down entry, including any that ShowPasteValues left out
            ' of the list. Afterwards the menu holds exactly the rows added below.
            frmSelvaDor.tsbPaster.DropDownItems.Clear()
            ' Each row becomes a menu item whose Tag is the value PasteValueClick pastes.
            For Each oListItem In lvwPasteValues.Items
                oMenuItem = New ToolStripMenuItem(oListItem.Text)
                oMenuItem.Tag = oListItem.SubItems(1).Text
                AddHandler oMenuItem.Click, AddressOf frmSelvaDor.PasteValueClick
                frmSelvaDor.tsbPaster.DropDownItems.Add(oMenuItem)
            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Loads the first selected row into the edit boxes. With no selection, the boxes keep their
    ''' text, so Add New can reuse it.
    ''' </summary>
    Private Sub lvwPasteValues_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPasteValues.SelectedIndexChanged
        'Display values for selected Paste Value
        Dim oItem As ListViewItem

        Try
            If lvwPasteValues.SelectedItems.Count > 0 Then
                oItem = lvwPasteValues.SelectedItems(0)
                txtName.Text = oItem.Text
                txtValue.Text = oItem.SubItems(1).Text
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The name is trimmed but the value is stored exactly as typed. CheckName rejects a blank name
    ''' or one already in the list.
    ''' </summary>
    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        'Add current values as new Paste Item
        Dim cName As String
        Dim oItem As ListViewItem
        Try

            If CheckName() Then
                cName = Trim(txtName.Text)
                oItem = lvwPasteValues.Items.Add(cName)
                oItem.SubItems.Add(txtValue.Text)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' The row's own index is passed to CheckName, so a row can keep its name or change only its
    ''' case. For example, row 2 "Home" can become "HOME", but not the name of another row.
    ''' </summary>
    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        'Replace values for selected Paste Item
        Dim oItem As ListViewItem
        Try
            If lvwPasteValues.SelectedItems.Count = 0 Then
                MsgBox("Please select a Paste Value Item to replace")
            Else
                oItem = lvwPasteValues.SelectedItems(0)
                If CheckName(oItem.Index) Then
                    oItem.Text = Trim(txtName.Text)
                    oItem.SubItems(1).Text = txtValue.Text
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Only the first selected row is removed. The menu changes only when OK saves.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        'Remove selected Paste Item
        Try
            If lvwPasteValues.SelectedItems.Count = 0 Then
                MsgBox("Please select a Paste Value Item to remove")
            Else
                lvwPasteValues.Items.Remove(lvwPasteValues.SelectedItems(0))
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Names are compared after trimming and upper-casing, so " home " clashes with "Home".
    ''' ExcludeRow skips one row index; the default of -1 matches no row. Each failure shows its own
    ''' message and returns Nothing, which as a Boolean is False, so callers just test the result.
    ''' </summary>
    Private Function CheckName(Optional ByVal ExcludeRow As Short = -1) As Boolean
        'Test entered name for validity
        Dim n As Short
        Dim oItem As ListViewItem
        Dim sName As String
        Try
            sName = UCase(Trim(txtName.Text))
            If sName = Nothing Then
                MsgBox("Please enter a name for the Paste Value Item")
                Return Nothing
            End If

            For n = 0 To lvwPasteValues.Items.Count - 1
                oItem = lvwPasteValues.Items(n)
                If n <> ExcludeRow AndAlso UCase(oItem.Text) = sName Then
                    MsgBox("That name is already in use")
                    Return Nothing
                End If
            Next
            Return True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return Nothing

    End Function

#End Region

End Class
