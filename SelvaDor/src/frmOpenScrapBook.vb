''' <summary>
''' Lets the user choose a scrapbook from the folders under sScrapPath, each subdirectory being one
''' book. Selection cascades: ShowBooks fills lstBooks and selects the first book. Selecting a book
''' fills lstPages from GetTOC, and selecting a page loads that page's RTF file into rtfPreview. OK,
''' Enter and Cancel set DialogResult and hide the form rather than closing it, so the lists keep
''' their selection. The resize and splitter handlers keep three panels 8 pixels smaller than their
''' split-container panes, and every handler logs exceptions through LogError instead of raising
''' them.
''' </summary>
Public Class frmOpenScrapBook

    Sub ShowBooks()
        Try
            ' sScrapPath is also used as a plain string prefix when a page path is built, so it is
            ' expected to end with a separator.
            Dim di As New IO.DirectoryInfo(sScrapPath)
            lstBooks.Items.Clear()

            Dim diar1 As IO.DirectoryInfo() = di.GetDirectories
            Dim dra As IO.DirectoryInfo


            For Each dra In diar1
                lstBooks.Items.Add(dra.Name)
            Next

            ' Setting index 0 raises lstBooks_SelectedIndexChanged, which loads that book's pages.
            ' With no subdirectories, nothing is selected.
            If lstBooks.Items.Count > 0 Then
                lstBooks.SelectedIndex = 0
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub frmOpenScrapBook_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Leaves 33 pixels of client height below scMain.
            scMain.Size = New Size(Me.ClientSize.Width, Me.ClientSize.Height - 33)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub scMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles scMain.Resize
        Try
            pnlBooks.Size = New Size(scMain.Panel1.Width - 8, scMain.Panel1.Height - 8)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub scRight_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles scRight.Resize
        Try
            pnlPages.Size = New Size(scRight.Panel1.Width - 8, scRight.Panel1.Height - 8)
            pnlPreview.Size = New Size(scRight.Panel2.Width - 8, scRight.Panel2.Height - 8)

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the widths of all three panels, because moving this splitter changes how wide the
    ''' panes are. Their heights are left unchanged.
    ''' </summary>
    Private Sub scMain_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles scMain.SplitterMoved
        Try
            pnlBooks.Width = scMain.Panel1.Width - 8
            pnlPages.Width = scRight.Panel1.Width - 8
            pnlPreview.Width = scRight.Panel2.Width - 8

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' This splitter only trades height between the pages and preview panes.
    ''' </summary>
    Private Sub scRight_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles scRight.SplitterMoved
        Try
            pnlPages.Height = scRight.Panel1.Height - 8
            pnlPreview.Height = scRight.Panel2.Height - 8

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub lstBooks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBooks.SelectedIndexChanged
        Try
            lstPages.Items.Clear()
            ' Each item of the returned Collection is treated as a PageEntry. The entries
            ' themselves are listed, so each keeps its File value for the preview path.
            Dim tocCol As Collection = GetTOC(lstBooks.SelectedItem.ToString)
            Dim tocEntry As Classes.PageEntry
            For Each tocEntry In tocCol
                lstPages.Items.Add(tocEntry)
            Next

            ' Selecting the first page triggers lstPages_SelectedIndexChanged, so the preview
            ' updates without a click.
            If lstPages.Items.Count > 0 Then
                lstPages.SelectedIndex = 0
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub lstPages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPages.SelectedIndexChanged
        Try
            ' The path is sScrapPath, then the book name, a backslash, the page's File and ".rtf".
            ' For example, book Trips and File p1 give sScrapPath & "Trips\p1.rtf".
            ' SelectedItem.File is resolved late-bound on the stored PageEntry.
            rtfPreview.LoadFile(sScrapPath & lstBooks.SelectedItem & "\" & lstPages.SelectedItem.File & ".rtf")
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub frmOpenScrapBook_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            Select Case e.KeyCode
                ' Enter accepts the dialog the same way btnOK does. SuppressKeyPress stops the key
                ' from also reaching the focused control.
                Case Keys.Enter
                    e.Handled = True
                    e.SuppressKeyPress = True
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Hide()
            End Select
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnDeleteBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteBook.Click
        Try
            If lstBooks.SelectedItem Is Nothing Then
                MsgBox("No Scrapbook is selected")
                Exit Sub
            End If
            ' As with pages, the last book cannot be removed.
            If lstBooks.Items.Count < 2 Then
                MsgBox("There must be at least 1 ScrapBook")
            ElseIf MsgBox("Permanently delete ScrapBook: " & lstBooks.SelectedItem.ToString & " and all its pages?", MsgBoxStyle.OkCancel, "Confirm ScrapBook Removal") = MsgBoxResult.Ok Then
                ' After removal, the list is rebuilt from the folders on disk, which selects the
                ' first remaining book again.
                frmScrapBook.RemoveScrapBook(lstBooks.SelectedItem.ToString)
                ShowBooks()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Hide()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

End Class
