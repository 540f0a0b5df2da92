' Runs a script editor form: the user builds a text script of commands, inserts command templates
' and values at the caret, then saves, prints or runs it. Init and InitForm fill the folder tree,
' the saved-search list, the group and provider combos and the command list. Setting a selected
' index in those controls raises the change handlers that fill the controls depending on them.
' CurrentScript links open, save and run through the path of the file behind the editor. Printing
' keeps the whole text in PrintSource and uses up PrintText one page at a time in the PrintPage
' handler.
Imports System.IO

Public Class frmScriptBuilder
    ''' <summary>
    ''' Path of the file behind the editor. Nothing or an empty string means the script has not been
    ''' saved yet, so Save falls back to the Save dialog.
    ''' </summary>
    Private CurrentScript As String
    ''' <summary>
    ''' One record reused for every list selection; it is cleared before each read so fields from
    ''' the previous search do not carry over.
    ''' </summary>
    Private SelectedSearchEntry As New SearchCacheEntry
    Private ScriptCommands As New Collection
    ''' <summary>
    ''' Text not yet printed in the current job; the page handler cuts each printed page off its
    ''' front.
    ''' </summary>
    Private PrintText As String
    ''' <summary>
    ''' Full text of the last print or preview request, copied back into PrintText when a new job
    ''' begins.
    ''' </summary>
    Private PrintSource As String
    ''' <summary>
    ''' Used both to measure and to draw each page, so the measured character count matches what is
    ''' drawn.
    ''' </summary>
    Private PrintFont As New System.Drawing.Font("Arial", 10)
    Private rtfPrint As New RichTextBox

    ''' <summary>
    ''' Holds one entry of the command list: the name shown in the combo, a syntax line and help
    ''' text for the labels under it.
    ''' </summary>
    Private Class ScriptCommand
        Public Command As String
        Public Syntax As String
        Public HelpText As String

        Public Sub New(ByVal Command As String, ByVal Syntax As String, ByVal HelpText As String)
            Me.Command = Command
            Me.Syntax = Syntax
            Me.HelpText = HelpText
        End Sub

        ''' <summary>
        ''' The combo box shows items through ToString, so only the command name appears in the
        ''' list.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.Command
        End Function
    End Class

    ''' <summary>
    ''' Fills the folder tree before listing saved searches, because ShowSavedMetaSearches reads the
    ''' path from the tree's selected node. ShowGroups then picks the first group, which fills the
    ''' provider combo through its change handler.
    ''' </summary>
    Sub Init()
        Try
            ListSearchFolders(sSearchesPath, tvwFolders)
            ShowSavedMetaSearches()
            ShowGroups(MyProviderGroups)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Sub InitForm()
        Try
            ' Selecting index 0 raises cboTargetTypes_SelectedIndexChanged, which loads the simple
            ' search history into cboTarget.
            cboTargetTypes.SelectedIndex = 0
            dlgOpenScript.InitialDirectory = sScriptPath
            dlgSaveScript.InitialDirectory = sScriptPath

            ' create the list of available script commands
            ScriptCommands.Add(New ScriptCommand("Group", "Group [GroupName]", "Sets the Search Group to be used for Search and Advanced commands."))
            ScriptCommands.Add(New ScriptCommand("ResultLimit", "ResultLimit [Limit]", "Sets the maximum number of total blended results to keep."))
            ScriptCommands.Add(New ScriptCommand("ProviderLimit", "ProviderLimit [Limit]", "Sets the number of results to request from each Search Provider."))
            ScriptCommands.Add(New ScriptCommand("Open", "Open (file)", "Opens and runs a saved Search."))
            ScriptCommands.Add(New ScriptCommand("Search", "Search (target)", "Executes a Simple Search using the specified Target; or, if used in a Loop, using the next Loop Target."))
            ScriptCommands.Add(New ScriptCommand("Advanced", "Advanced (allwords=|anywords=|exactphrase=|notwords=|language=|region=|age=|content=|domain=|location=|format=|linksto=)", "Executes an Advanced Search using the specified Target; or, if used in a Loop, using the next Loop Target." & vbCrLf & "Ex: Advanced allwords=beer|notwords=wine"))
            ScriptCommands.Add(New ScriptCommand("Export", "[Results/Ads] [Header/NoHeader] [Text/CSV/XML] [All/Provider] [file]", "Exports the current Search Results.  If no Search Provider is specified, the blended results are exported."))
            ScriptCommands.Add(New ScriptCommand("Print", "Print [Results/Ads] [Header/NoHeader] [All/Provider]", "Prints the current Search Results.  If no Search Provider is specified, the blended results are printed."))
            ScriptCommands.Add(New ScriptCommand("Rank", "Rank [URL]", "Finds Site Ranks for the specified URL in the current Search Results."))
            ScriptCommands.Add(New ScriptCommand("ExportRank", "ExportRank [First/All] [Header/NoHeader] [Text/CSV/XML] [file]", "Exports the current Site Ranks to the specified file."))
            ScriptCommands.Add(New ScriptCommand("PrintRank", "PrintRank [First/All] [Header/NoHeader]", "Prints the current Site Ranks."))
            ScriptCommands.Add(New ScriptCommand("Loop", "Loop  [@file] or [param1;param2;...]", "Marks the start of a Loop.  The loop executes once for each parameter value.  Parameters can be specified on the Loop line, or read from a file.  Open, Search, and Advanced commands within the loop will use the current Loop parameter.  Files named in Export and ExportRank commands may include a #, which will be replaced with the number of the current parameter."))
            ScriptCommands.Add(New ScriptCommand("EndLoop", "EndLoop", "Marks the end of a Loop.  Loops may not be nested, and Loops missing an EndLoop will execute only once, and cause subsequent Loops to fail."))
            ScriptCommands.Add(New ScriptCommand("Pause", "Pause [Seconds]", "Pauses Script execution."))
            ScriptCommands.Add(New ScriptCommand("Exec", "Exec [Program] (Arguments) ($Export,$ExportRank)", "Executes an external program, with optional arguments.  If included in arguments, $Export and $ExportRank will be replacesd with the name of the most recently exported Search Results or Site Ranks export file."))
            ScriptCommands.Add(New ScriptCommand("ExecWait", "ExecWait [Program] (Arguments) ($Export,$ExportRank)", "Executes an external program, with optional arguments, and waits for its completion before continuing with Script execution.  If included in arguments, $Export and $ExportRank will be replacesd with the name of the most recently exported Search Results or Site Ranks export file."))
            ScriptCommands.Add(New ScriptCommand("Log", "Log [File]", "Enables logging of all Script actions and errors to the specified file."))
            ScriptCommands.Add(New ScriptCommand("LogWrite", "LogWrite [text]", "If logging is enabled, writes the text to the log file."))

            ' add commands to the Commands combo box
            Dim Command As ScriptCommand
            For Each Command In ScriptCommands
                cboCommands.Items.Add(Command)
            Next
            ' Raises cboCommands_SelectedIndexChanged so the syntax and help labels show the first
            ' command at once.
            cboCommands.SelectedIndex = 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the saved searches in the selected folder. A file is shown only if its data has a
    ''' "Links" table, and its description comes from the "Value" column of the first "Common" row.
    ''' </summary>
    Sub ShowSavedMetaSearches()
        Dim Searches As FileInfo
        Dim SearchesDir As DirectoryInfo
        Dim SearchesFiles() As FileInfo
        Dim LinksCount As Short = 1
        Dim Item As ListViewItem
        Dim ds As New DataSet, SearchCommon As DataTable

        Try
            lvwSearches.Items.Clear()
            ' The tree node's Tag holds the folder path; with no selected node this throws and the
            ' error is logged with the list left empty.
            SearchesDir = New DirectoryInfo(tvwFolders.SelectedNode.Tag)
            SearchesFiles = SearchesDir.GetFiles("*.xml")
            For Each Searches In SearchesFiles
                ' ReadXml merges into tables already in the DataSet, so clearing first keeps each
                ' file's tables separate from the previous file's.
                ds.Tables.Clear()
                ds.ReadXml(Searches.FullName)
                If ds.Tables.Contains("Links") Then
                    SearchCommon = ds.Tables("Common")
                    Item = New ListViewItem(FileNameOnly(Searches.Name, FileNameExt.EXT_DROP))
                    ' The full path is kept in the Tag so selecting the item can read the whole
                    ' search entry from it.
                    Item.Tag = Searches.FullName
                    Item.SubItems.Add(Data.ColValue(SearchCommon.Rows(0), "Value", Nothing))
                    ' An exception from any one file ends the scan, leaving the items added so
                    ' far.
                    lvwSearches.Items.Add(Item)
                End If
            Next Searches
            ' Selecting the first item raises the list's change handler, which loads and shows
            ' that search's details.
            If lvwSearches.Items.Count > 0 Then lvwSearches.Items(0).Selected = True
            ds.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Sizes and places the panels from the form's current size, so the script box takes up
    ''' whatever height remains above the commands panel.
    ''' </summary>
    Private Sub frmScriptBuilder_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' size various panels
            pnlFolders.Width = Me.Width - 398
            pnlTargets.Width = Me.Width - 398
            cboTargetTypes.Width = pnlTargets.Width - 130
            cboTarget.Width = pnlTargets.Width - 54
            pnlTargetButtons.Left = pnlTargets.Width - 80
            tvwFolders.Width = pnlFolders.Width - 10
            pnlSearches.Left = Me.Width - 386
            pnlSearch.Left = Me.Width - 386
            pnlGroups.Width = Me.Width - 20
            pnlScriptCommands.Width = Me.Width - 20
            lblCommandSyntax.Width = pnlScriptCommands.Width - 332
            pnlInsertCommands.Left = pnlScriptCommands.Width - 78
            lblCommandHelp.Width = pnlScriptCommands.Width - 12
            ' The commands panel is pinned to the bottom edge first, because the script panel's
            ' height below is computed from its new Top.
            pnlScriptCommands.Top = Me.Height - 146
            ' The script panel ends 4 px above the commands panel, also where the font scaling moved its top
            pnlScript.Size = New Size(Me.Width - 20, pnlScriptCommands.Top - pnlScript.Top - 4)
            txtScript.Size = New Size(pnlScript.Width - 8, pnlScript.Height - 28)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmNewScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmNewScript.Click
        Try
            ' Clearing the path makes the next Save ask for a file name instead of overwriting the
            ' previous script.
            CurrentScript = Nothing
            txtScript.Clear()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmOpenScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenScript.Click
        Dim reader As StreamReader
        Try
            If dlgOpenScript.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The chosen path becomes the save target, so a later Save writes back to this
                ' file without asking.
                CurrentScript = dlgOpenScript.FileName
                reader = New StreamReader(CurrentScript)
                ' read the script data
                txtScript.Text = reader.ReadToEnd()
                reader.Close()
                reader.Dispose()
                lblScriptHeader.Text = " Script Details: " & FileNameOnly(CurrentScript, FileNameExt.EXT_DROP)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmSaveScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveScript.Click
        Try
            ' In Visual Basic an empty string compares equal to Nothing, so both values count as
            ' "no file yet" here.
            If CurrentScript <> Nothing Then
                SaveScript()
            Else
                If dlgSaveScript.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    CurrentScript = dlgSaveScript.FileName
                    SaveScript()
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmSaveScriptAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveScriptAs.Click
        Try
            ' Always asks for a name and repoints CurrentScript, so later plain Saves go to the
            ' new file.
            If dlgSaveScript.ShowDialog() = Windows.Forms.DialogResult.OK Then
                CurrentScript = dlgSaveScript.FileName
                SaveScript()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the editor text to CurrentScript, replacing any existing file, then shows the file
    ''' name without its extension in the header.
    ''' </summary>
    Private Sub SaveScript()
        Dim writer As StreamWriter
        Try
            writer = New StreamWriter(CurrentScript)
            writer.Write(txtScript.Text)
            writer.Close()
            writer.Dispose()
            lblScriptHeader.Text = " Script Details: " & FileNameOnly(CurrentScript, FileNameExt.EXT_DROP)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintScript.Click
        Try
            PrintDoc(txtScript.Text)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintPreviewScript_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintPreviewScript.Click
        Try
            PrintPreviewDoc(txtScript.Text)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPageSetup.Click
        Try
            ' Page settings chosen here apply to the shared print document used by both Print and
            ' Print Preview.
            psdPrint.ShowDialog()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmExitScriptMonitor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExitScriptMonitor.Click
        Try
            ' Hides the form rather than closing it, so the form's fields and script text remain
            ' for the next time it is shown.
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    ' Searches Pane Functions
    Private Sub tvwFolders_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwFolders.AfterSelect
        Try
            ShowSavedMetaSearches()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Also handles Click, so clicking the already selected item reloads and shows its details
    ''' again.
    ''' </summary>
    Private Sub lvwSearches_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwSearches.SelectedIndexChanged, lvwSearches.Click
        Try
            If lvwSearches.SelectedItems.Count > 0 Then
                SelectedSearchEntry.Clear()
                ' read search parameters into record
                Data.ReadSearchEntry(lvwSearches.SelectedItems(0).Tag, SelectedSearchEntry)
                ShowSelectedSearchDetails()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the details panel that matches the search mode; a mode other than simple or advanced
    ''' leaves the labels and panels as they were.
    ''' </summary>
    Private Sub ShowSelectedSearchDetails()
        Try
            With SelectedSearchEntry
                Select Case .SearchMode
                    Case SearchModes.SM_SIMPLE
                        lblSearchType.Text = "Simple"
                        lblTarget.Text = .Target
                        lblSimpleGroup.Text = .ProviderGroup
                        lblSimpleDesc.Text = .Desc
                        pnlSimple.BringToFront()

                    Case SearchModes.SM_ADVANCED
                        lblSearchType.Text = "Advanced"
                        lblAdvancedGroup.Text = .ProviderGroup
                        lblAdvancedDesc.Text = .Desc
                        ' Advanced searches have no single target, so only group and description
                        ' are shown.
                        pnlAdvanced.BringToFront()
                End Select
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    'End searches pane functions


    ' Targets Pane Functions
    Private Sub cboTargetTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTargetTypes.SelectedIndexChanged
        Dim ProviderGroup As ProviderGroup

        Try
            ' The selected group decides which values FillAdvCombo offers. The history cases copy
            ' the lists from the combo boxes on frmSelvaDor.
            ProviderGroup = tscGroups.SelectedItem
            ' clear existing values, if any
            cboTarget.Items.Clear()
            ' copy search history from form on which advanced tab fields exist
            Select Case cboTargetTypes.SelectedIndex
                Case 0 ' Simple
                    CopyCbo(My.Forms.frmSelvaDor.cboSearchFor, cboTarget, False)

                Case 1 ' Advanced - All
                    CopyCbo(My.Forms.frmSelvaDor.cboAllWords, cboTarget, False)

                Case 2 ' Advanced - Any
                    CopyCbo(My.Forms.frmSelvaDor.cboAnyWords, cboTarget, False)

                Case 3 ' Advanced - Exact
                    CopyCbo(My.Forms.frmSelvaDor.cboExactPhrase, cboTarget, False)

                Case 4 ' Advanced - Not
                    CopyCbo(My.Forms.frmSelvaDor.cboNotWords, cboTarget, False)

                Case 5 ' Advanced - Language
                    FillAdvCombo(AdvLanguages, cboTarget, ProviderGroup, False, " - All Languages - ")

                Case 6 ' Advanced - Region
                    FillAdvCombo(AdvRegions, cboTarget, ProviderGroup, False, " - All Regions - ")

                Case 7 ' Advanced - Age
                    FillAdvCombo(AdvAges, cboTarget, ProviderGroup, False, " - Any Age - ")

                Case 8 ' Advanced - Content
                    ' Content passes Nothing where the other lists pass an "all" entry text.
                    FillAdvCombo(AdvContents, cboTarget, ProviderGroup, False, Nothing)

                Case 9 ' Advanced - Domain
                    CopyCbo(My.Forms.frmSelvaDor.cboDomain, cboTarget, False)

                Case 10 ' Advanced - Location
                    FillAdvCombo(AdvLocations, cboTarget, ProviderGroup, False, " - All Locations - ")

                Case 11 ' Advanced - Format
                    FillAdvCombo(AdvFormats, cboTarget, ProviderGroup, False, " - All Formats - ")

                Case 12 ' Advanced - Links
                    CopyCbo(My.Forms.frmSelvaDor.cboLinksTo, cboTarget, False)
            End Select
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnPipe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPipe.Click
        Try
            InsertText("|")
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the target text from the selected type and value and inserts it at the caret.
    ''' Advanced types are written as Tag=value to fit the Advanced command syntax.
    ''' </summary>
    Private Sub btnInsertTarget_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsertTarget.Click
        Dim TargetText As String

        Try
            With txtScript
                If cboTargetTypes.SelectedIndex = 0 Then
                    TargetText = cboTarget.SelectedItem
                Else
                    ' Example: type index 5 with "French" selected gives "Language=French"; with
                    ' no value selected the result is just "Language=".
                    TargetText = AdvancedTag() & "=" & cboTarget.SelectedItem
                End If
                InsertText(TargetText)
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Maps the selected target-type index to the field name used on Advanced script lines; index 0
    ''' and any unmapped index give an empty string.
    ''' </summary>
    Private Function AdvancedTag() As String
        Try
            Select Case cboTargetTypes.SelectedIndex
                Case 1 ' Advanced - All
                    Return "AllWords"

                Case 2 ' Advanced - Any
                    Return "AnyWords"

                Case 3 ' Advanced - Exact
                    Return "ExactPhrase"

                Case 4 ' Advanced - Not
                    Return "NotWords"

                Case 5 ' Advanced - Language
                    Return "Language"

                Case 6 ' Advanced - Region
                    Return "Region"

                Case 7 ' Advanced - Age
                    Return "Age"

                Case 8 ' Advanced - Content
                    Return "Content"

                Case 9 ' Advanced - Domain
                    Return "Domain"

                Case 10 ' Advanced - Location
                    Return "Location"

                Case 11 ' Advanced - Format
                    Return "Format"

                Case 12 ' Advanced - Links
                    Return "LinksTo"
            End Select
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return ""
    End Function
    ' End targets pane functions

    Private Sub tscGroups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscGroups.SelectedIndexChanged
        Try
            ' Reloads the provider combo each time the group changes, so tsbProviders always
            ' offers the providers of the group shown.
            If tscGroups.SelectedItem IsNot Nothing Then ShowProviders(CType(tscGroups.SelectedItem, ProviderGroup).Providers)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsbGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbGroups.Click
        Try
            If tscGroups.SelectedItem IsNot Nothing Then InsertText(CType(tscGroups.SelectedItem, ProviderGroup).Name)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsbProviders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbProviders.Click
        Try
            If tscProviders.SelectedItem IsNot Nothing Then InsertText(CType(tscProviders.SelectedItem, ProviderGroupEntry).ProviderName)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub cboCommands_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCommands.SelectedIndexChanged
        Dim SelectedCommand As ScriptCommand

        Try
            If cboCommands.SelectedItem IsNot Nothing Then
                ' The combo holds ScriptCommand objects, so the selected item carries its own
                ' syntax and help text.
                SelectedCommand = cboCommands.SelectedItem
                lblCommandSyntax.Text = SelectedCommand.Syntax
                lblCommandHelp.Text = SelectedCommand.HelpText
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnSemiColon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSemiColon.Click
        Try
            InsertText(";")
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a template line for the selected command as a new line just before the line holding
    ''' the caret, then places the caret for typing its arguments.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsertLine.Click
        Dim SelectedCommand As ScriptCommand
        Dim Line As Short = 0, Col As Short = 0
        Dim Pos As Short, NewPos As Short = 0
        Dim NewText As String = ""

        Try
            SelectedCommand = cboCommands.SelectedItem
            Select Case UCase(SelectedCommand.Command)
                Case "GROUP"
                    ' Fills in the selected group name, so the line needs no further typing and
                    ' the caret later moves past it.
                    NewText = "Group " & tscGroups.SelectedItem.ToString

                Case "RESULTLIMIT"
                    NewText = "ResultLimit "

                Case "PROVIDERLIMIT"
                    NewText = "ProviderLimit "

                Case "OPEN"
                    NewText = "Open "
                    If lvwSearches.SelectedItems.Count > 0 Then
                        NewText &= lvwSearches.SelectedItems(0).Text
                    End If

                Case "SEARCH"
                    NewText = "Search "
                    ' Only a simple-type target is appended; advanced targets are added with the
                    ' Insert Target button.
                    If cboTargetTypes.SelectedIndex = 0 Then NewText &= cboTarget.SelectedItem

                Case "ADVANCED"
                    NewText = "Advanced "

                Case "PRINT"
                    NewText = "Print Results Header "

                Case "EXPORT"
                    NewText = "Export Results Header Text "

                Case "RANK"
                    NewText = "Rank "

                Case "EXPORTRANK"
                    NewText = "ExportRank All NoHeader CSV "

                Case "PRINTRANK"
                    NewText = "PrintRank All Header "

                Case "LOOP"
                    NewText = "Loop "

                Case "ENDLOOP"
                    NewText = "EndLoop"

                Case "PAUSE"
                    NewText = "Pause "

                Case "EXEC"
                    NewText = "Exec "

                Case "EXECWAIT"
                    NewText = "ExecWait "

                Case "LOG"
                    NewText = "Log "

                Case "LOGWRITE"
                    NewText = "LogWrite "

            End Select
            ' An empty NewText means no case matched, and then nothing is inserted.
            If NewText <> Nothing Then
                NewText &= vbCrLf

                With txtScript
                    ' An empty text box also compares equal to Nothing, so the template simply
                    ' becomes the whole script.
                    If .Text = Nothing Then
                        ' script window is empty - no selections
                        .Text = NewText
                        NewPos = .Text.Length
                    Else
                        Pos = .SelectionStart
                        ' Inserting at the start of the current line pushes that line down below
                        ' the new one rather than splitting it.
                        Col = .GetFirstCharIndexOfCurrentLine
                        .Text = .Text.Insert(Col, NewText)
                        ' NewPos is the index just past the inserted line break, which is the
                        ' start of the line that was pushed down.
                        NewPos = Col + Len(NewText)
                    End If
                    Debug.WriteLine("New pos is: " & NewPos)
                    .Focus()
                    ' These commands' templates are already complete (Group, Open and Search
                    ' filled in, EndLoop and PrintRank needing no more), so the caret goes to the
                    ' next line.
                    If UCase(SelectedCommand.Command) = "GROUP" Or UCase(SelectedCommand.Command) = "OPEN" Or UCase(SelectedCommand.Command) = "SEARCH" Or UCase(SelectedCommand.Command) = "ENDLOOP" Or UCase(SelectedCommand.Command) = "PRINTRANK" Then
                        .SelectionStart = NewPos
                    Else
                        ' Backing up 2 characters skips the vbCrLf, leaving the caret at the end
                        ' of the template. Example: "Pause " plus vbCrLf inserted at 0 gives
                        ' NewPos 8, so the caret lands at 6, right after "Pause ".
                        .SelectionStart = NewPos - 2
                    End If
                    .SelectionLength = 0
                    Debug.WriteLine("Current pos is: " & .SelectionStart)
                End With
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts the text at the caret and puts the caret right after it; replacing Text resets the
    ''' selection, so the position is saved first. Example: caret at 10 and text "|" leave the caret
    ''' at 11.
    ''' </summary>
    Private Sub InsertText(ByVal Text As String)
        Dim Pos As Short

        Try
            With txtScript
                Pos = .SelectionStart
                .Text = .Text.Insert(.SelectionStart, Text)
                .Focus()
                .SelectionStart = Pos + Len(Text)
                .SelectionLength = 0
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnGo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGo.Click
        Try
            ' Runs the text as it stands in the editor, saved or not, along with the current path,
            ' which is Nothing for a new script.
            StartScript(txtScript.Text, CurrentScript)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub PrintDoc(ByVal Text As String)
        Try
            ' Set PrintText to contents of Docked Preview window to preview
            PrintText = Text
            PrintSource = Text
            ' Show dialog to allow user to cancel
            dlgPrint.Document = pdPrint
            ' A print controller left by an earlier preview would draw the pages there (Mono)
            pdPrint.PrintController = New PrintControllerWithStatusDialog(New System.Drawing.Printing.StandardPrintController)
            ' Cancelling the print dialog leaves the document unprinted; errors here are shown in
            ' a message box rather than logged.
            If dlgPrint.ShowDialog = DialogResult.OK Then pdPrint.Print()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Has no handler of its own; exceptions reach the menu handler's catch and are logged there.
    ''' </summary>
    Private Sub PrintPreviewDoc(ByVal Text As String)
        PrintText = Text
        PrintSource = Text
        dlgPrintPreview.Document = pdPrint
        ' A print controller left by an earlier print would send the preview to the printer (Mono)
        pdPrint.PrintController = New System.Drawing.Printing.PreviewPrintController
        dlgPrintPreview.Height = 800
        dlgPrintPreview.Width = 800
        dlgPrintPreview.ShowDialog()
    End Sub

    ' Restore the full text at the start of each print job
    Private Sub pdPrint_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdPrint.BeginPrint
        ' The page handler empties PrintText as it prints, so without this a print after a preview
        ' would start from the text left over by the preview.
        If PrintSource IsNot Nothing Then PrintText = PrintSource
    End Sub

    ''' <summary>
    ''' Prints as much of PrintText as fits within the margins, then keeps the rest for the next
    ''' page. Example: 5000 characters with 3200 fitting prints 3200, leaves 1800 and asks for
    ''' another page, which prints them and stops.
    ''' </summary>
    Private Sub pdPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdPrint.PrintPage
        Dim chars As Integer
        Dim lines As Integer
        Dim rectPrintingArea As New System.Drawing.RectangleF
        Dim sizeMeasure As New System.Drawing.SizeF
        Dim strPrintPageText As String
        Dim fmt As New System.Drawing.StringFormat

        rectPrintingArea = New System.Drawing.RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, e.MarginBounds.Height)
        ' The height measured is one line shorter than the drawing rectangle, so every character
        ' counted fits fully when drawn.
        sizeMeasure = New System.Drawing.SizeF(e.MarginBounds.Width, e.MarginBounds.Height - PrintFont.GetHeight(e.Graphics))
        ' Word trimming makes the count stop at a word boundary, so pages break between words.
        fmt.Trimming = StringTrimming.Word
        e.Graphics.MeasureString(PrintText, PrintFont, sizeMeasure, fmt, chars, lines)
        strPrintPageText = PrintText.Substring(0, chars)
        e.Graphics.DrawString(strPrintPageText, PrintFont, System.Drawing.Brushes.Black, rectPrintingArea, fmt)
        ' An empty text measures 0 characters and prints a single blank page.
        If chars < PrintText.Length Then
            PrintText = PrintText.Substring(chars)
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Lists only the groups that GroupIsMeta accepts, then selects the first, which fills the
    ''' provider combo through tscGroups_SelectedIndexChanged.
    ''' </summary>
    Private Sub ShowGroups(ByVal Groups As Collection)
        Dim GroupEntry As ProviderGroup

        Try
            tscGroups.Items.Clear()
            For Each GroupEntry In Groups
                If GroupIsMeta(GroupEntry) Then tscGroups.Items.Add(GroupEntry)
            Next
            If tscGroups.Items.Count > 0 Then tscGroups.SelectedIndex = 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the provider list with the given group's entries and selects the first, so
    ''' tsbProviders has a value to insert.
    ''' </summary>
    Private Sub ShowProviders(ByVal Providers As Collection)
        Dim Provider As ProviderGroupEntry

        Try
            tscProviders.Items.Clear()
            For Each Provider In Providers
                tscProviders.Items.Add(Provider)
            Next
            If tscProviders.Items.Count > 0 Then tscProviders.SelectedIndex = 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
End Class
