''' <summary>
''' Dialog for picking a saved search from its folder. The caller fills tvwFolders, calls Init and
''' ShowEntries, and after ShowDialog returns OK reads the chosen entry of lvwSearches: its Text is
''' the search's name and its Tag the full path of its .xml file.
''' </summary>
Public Class frmOpenSearch
    Public SelectOnly As Boolean
    Public FormSearches As Boolean
    Public CurrentSearchForm As SearchForm
#Region " Resources "
#End Region
#Region " Locals "
#End Region
#Region " Properties "
#End Region
#Region " Methods "
    ''' <summary>
    ''' SelectOnly is set when a search is only picked, for a Search Button, rather than opened.
    ''' FormSearches is set for the searches of the search form SearchForm, whose files hold only
    ''' their field values and no "Common" table.
    ''' </summary>
    Public Sub Init(ByVal SelectOnly As Boolean, ByVal FormSearches As Boolean, ByVal SearchForm As SearchForm)
        Try
            Me.SelectOnly = SelectOnly
            Me.FormSearches = FormSearches
            Me.CurrentSearchForm = SearchForm
            If SelectOnly Then
                Me.Text = "Select Search"
                Me.btnOK.Text = "Select"
            Else
                Me.Text = "Open Search"
                Me.btnOK.Text = "Open"
            End If

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' Fills the list from the *.xml files in the selected folder. The folder path is the selected
    ''' node's Tag. With no node selected, the error is logged and the list stays empty.
    ''' </summary>
    Public Sub ShowEntries()
        Dim fiCurrent As System.IO.FileInfo
        Dim dtSearch As System.Data.DataTable
        Dim ds As DataSet
        Dim lviCurrent As ListViewItem

        Try
            Me.lvwSearches.Items.Clear()
            Dim di As New System.IO.DirectoryInfo(Me.tvwFolders.SelectedNode.Tag)
            Dim aryFiles() As System.IO.FileInfo = di.GetFiles("*.xml")
            For Each fiCurrent In aryFiles
                lviCurrent = New ListViewItem(FileNameOnly(fiCurrent.Name, Globals.FileNameExt.EXT_DROP))
                lviCurrent.Tag = fiCurrent.FullName
                If Me.FormSearches Then
                    ' A form search belongs to its form, whose name stands in the group column.
                    lviCurrent.SubItems.Add(Me.CurrentSearchForm.Name)
                Else
                    ' Rows 3 and 4 of "Common" hold the Search Group and the Description, as
                    ' SaveSearchCacheEntry writes them.
                    ds = New DataSet
                    ds.ReadXml(fiCurrent.FullName)
                    dtSearch = ds.Tables("Common")
                    lviCurrent.SubItems.Add(Data.ColValue(dtSearch.Rows(3), "Value", Nothing))
                    lviCurrent.SubItems.Add(Data.ColValue(dtSearch.Rows(4), "Value", Nothing))
                End If
                Me.lvwSearches.Items.Add(lviCurrent)
            Next

            If Me.lvwSearches.Items.Count > 0 Then
                Me.lvwSearches.Items.Item(0).Selected = True
            End If

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)

        End Try

    End Sub
#End Region
#Region " Event Handlers "
    Private Sub frmOpenSearch_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            Me.pnlFolders.Height = Me.Height - 80
            Me.tvwFolders.Height = Me.pnlFolders.Height - 30

            ' The searches panel starts at x=254, so it spans the remaining width.
            Me.pnlSearches.Size = New Size(Me.Width - 268, Me.Height - 80)
            Me.lvwSearches.Size = New Size(Me.pnlSearches.Width - 10, Me.pnlSearches.Height - 30)

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)

        End Try
    End Sub

    Private Sub frmOpenSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    e.Handled = True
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

    Private Sub lvwSearches_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSearches.DoubleClick
        Try
            TestExit()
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
        Try
            If Me.lvwSearches.SelectedItems.Count = 0 Then
                MsgBox("Please select a Search")
            Else
                ' Setting DialogResult ends ShowDialog without disposing the form, so the chosen
                ' entry stays readable.
                DialogResult = DialogResult.OK
                Me.Hide()
            End If

        Catch exErr As Exception
            LogError(exErr, Nothing, Nothing)
        End Try

    End Sub

#End Region

End Class
