''' <summary>
''' Lets the user name a search and pick a folder for saving it under a base folder tree. Selecting
''' a folder node lists that folder's .xml searches via ShowEntries, using each node's Tag as its
''' folder path. Enter or OK run TestExit, which checks the name, stores the chosen folder in
''' CurrentFolder and ends the dialog with OK. New Folder creates a directory under the selected
''' node, rebuilds the tree from CurrentBasePath and reselects the new node by path, which refreshes
''' the list again.
''' </summary>
Public Class frmSaveSearch
    ''' <summary>
    ''' Root folder passed to ListSearchFolders when the tree is rebuilt after a folder is added, so
    ''' it must be set before New Folder is used.
    ''' </summary>
    Public CurrentBasePath As String
    ' The chosen folder, kept by TestExit: Mono destroys the dialog's handles when ShowDialog
    ' returns, and its TreeView then answers SelectedNode with the node selected before showing.
    Public CurrentFolder As String
#Region " Resources "
#End Region
#Region " Locals "
#End Region
#Region " Properties "
#End Region
#Region " Methods "
    Public Sub ShowEntries()
        Dim intLoop As Short = 1
        Dim fiCurrent As System.IO.FileInfo
        Dim dtSearch As System.Data.DataTable
        Dim ds As New DataSet
        Dim lviCurrent As ListViewItem

        Try
            Me.lvwSearches.Items.Clear()
            ' With no node selected, SelectedNode is Nothing, so this throws and the catch leaves
            ' the list empty.
            Dim di As New System.IO.DirectoryInfo(Me.tvwFolders.SelectedNode.Tag)
            Dim aryFiles() As System.IO.FileInfo = di.GetFiles("*.xml")
            For Each fiCurrent In aryFiles
                ' ReadXml merges into whatever the DataSet already holds, so without this a
                ' "Common" table from an earlier file would still be found for a file that has
                ' none.
                ds.Tables.Clear()
                ds.ReadXml(fiCurrent.FullName)
                dtSearch = ds.Tables("Common")

                ' The first column shows the file name without its extension, while the Tag keeps
                ' the full path for whoever opens the item.
                lviCurrent = New ListViewItem(FileNameOnly(fiCurrent.Name, Globals.FileNameExt.EXT_DROP))
                lviCurrent.Tag = fiCurrent.FullName
                ' Rows 3 and 4 of "Common" fill the Search Group and Description columns by
                ' position. A form search's file holds only its field values and no "Common".
                If dtSearch IsNot Nothing Then
                    ' A "Common" table with fewer than five rows throws here, and the catch ends
                    ' the loop, so files after it are not listed.
                    lviCurrent.SubItems.Add(Data.ColValue(dtSearch.Rows(3), "Value", Nothing))
                    lviCurrent.SubItems.Add(Data.ColValue(dtSearch.Rows(4), "Value", Nothing))
                End If
                Me.lvwSearches.Items.Add(lviCurrent)
            Next

            ' Preselects the first entry so a folder with searches never shows an empty selection.
            If Me.lvwSearches.Items.Count > 0 Then
                Me.lvwSearches.Items.Item(0).Selected = True
            End If

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)

        End Try

    End Sub
#End Region
#Region " Event Handlers "
    Private Sub tmrFocus_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrFocus.Tick
        Try
            ' Disabled first so the timer acts only once, moving focus into the name box after the
            ' form has appeared.
            Me.tmrFocus.Enabled = False
            Me.txtName.Focus()
            Me.txtName.SelectAll()

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)

        End Try
    End Sub

    Private Sub frmSaveSearch_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Fixed margins track the form size; for a form 600 wide the panel is 578, both text
            ' boxes 492, and the search list panel 332.
            Me.pnlSearch.Width = Me.Width - 22
            Me.txtName.Width = Me.pnlSearch.Width - 86
            Me.txtDescription.Width = Me.pnlSearch.Width - 86

            Me.pnlFolders.Height = Me.Height - 210
            Me.tvwFolders.Height = Me.pnlFolders.Height - 30

            Me.pnlSearches.Size = New Size(Me.Width - 268, Me.Height - 210)
            Me.lvwSearches.Size = New Size(Me.pnlSearches.Width - 10, Me.pnlSearches.Height - 30)

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)

        End Try
    End Sub

    Private Sub frmSaveSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    e.Handled = True
                    ' SuppressKeyPress keeps the Enter from also reaching the focused control
                    ' after TestExit runs.
                    e.SuppressKeyPress = True
                    TestExit()
            End Select

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)

        End Try
    End Sub

    Private Sub tvwFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwFolders.AfterSelect
        Try
            ShowEntries()

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)

        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            TestExit()
        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)
        End Try
    End Sub

    Private Sub TestExit()
        Dim strName As String

        Try
            strName = Trim(txtName.Text)
            If Len(strName) = 0 Then
                MsgBox("The Search cannot be saved without a name")
            Else
                CurrentFolder = Me.tvwFolders.SelectedNode.Tag
                ' For folder "C:\S" and a name FixFileName leaves as "Weekly", the path tested is
                ' "C:\S\Weekly.xml".
                strName = CurrentFolder & "\" & Globals.FixFileName(strName) & ".xml"
                ' Dir returns an empty string when nothing matches, and comparing a string with
                ' Nothing treats Nothing as empty, so this is true only when the file exists.
                If Dir(strName) <> Nothing Then
                    MsgBox("That name is already in use in the current Folder")
                Else
                    DialogResult = DialogResult.OK
                    ' Hidden rather than closed, so the caller can still read txtName,
                    ' txtDescription and CurrentFolder.
                    Me.Hide()
                End If

            End If

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)
        End Try

    End Sub

    Private Sub btnNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewFolder.Click
        Dim strNewFolder As String

        Try
            ' A new folder is always created inside the selected folder, so nothing happens
            ' without one.
            If Me.tvwFolders.SelectedNode IsNot Nothing Then
                With My.Forms.frmNew
                    .InitForm("Add Folder", "Folder", False, Nothing)
                    .ShowDialog()
                    If .DialogResult = DialogResult.OK Then
                        strNewFolder = Trim(.txtName.Text)
                        If strNewFolder <> Nothing Then
                            ' Rejects any name FixFileName would change, and the message shows the
                            ' form it would accept.
                            If Globals.FixFileName(strNewFolder) <> strNewFolder Then
                                MsgBox(strNewFolder & " is not a valid Folder Name (" & Globals.FixFileName(strNewFolder) & " is)")
                            Else
                                If Dir(Me.tvwFolders.SelectedNode.Tag & "\" & strNewFolder, FileAttribute.Directory) <> Nothing Then
                                    MsgBox(strNewFolder & " already exists in the current Folder")
                                Else
                                    strNewFolder = Me.tvwFolders.SelectedNode.Tag & "\" & strNewFolder
                                    MkDir(strNewFolder)
                                    ' Rebuilding the tree drops the old selection, so the new
                                    ' folder is found again by its full path and selected, which
                                    ' triggers AfterSelect and reloads the list.
                                    ListSearchFolders(Me.CurrentBasePath, Me.tvwFolders)
                                    SelectNodeByTag(Me.tvwFolders.Nodes, strNewFolder)

                                End If
                            End If
                        End If

                    End If
                End With

            End If

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Depth-first search by Tag, where Exit For stops only the current level, so sibling branches
    ''' are still walked after a match in a child.
    ''' </summary>
    Private Sub SelectNodeByTag(ByVal Nodes As System.Windows.Forms.TreeNodeCollection, ByVal Tag As String)
        Dim nodCurrent As TreeNode

        Try
            For Each nodCurrent In Nodes
                If nodCurrent.Tag = Tag Then
                    Me.tvwFolders.SelectedNode = nodCurrent
                    Exit For

                End If
                If nodCurrent.Nodes.Count > 0 Then
                    SelectNodeByTag(nodCurrent.Nodes, Tag)
                End If

            Next

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)
        End Try


    End Sub

#End Region

End Class
