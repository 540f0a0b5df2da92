''' <summary>
''' Dialog for pruning a list of entries: the user removes selected items or clears them all, then
''' confirms with OK, which sets the dialog result and hides the form. Resizing keeps the entries
''' panel fitted to the window.
''' </summary>
Public Class frmEditEntries

    Private Sub frmEditEntries_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        Try
            ' Keeps the panel 16 wide and 76 tall smaller than the form; any failure is logged
            ' rather than raised.
            pnlEntries.Size = New Size(Me.Width - 16, Me.Height - 76)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' removes the selected items

        Dim i As Short, SelIDX As Short

        SelIDX = lstEntries.SelectedIndex

        ' Remove all selected items from the entries list box.
        If lstEntries.SelectedItems.Count = 0 Then
            MsgBox("No items have been selected for removal")
        Else
            ' Walks the selection backwards because each removal shifts later indices down, so a
            ' forward loop would skip or remove the wrong items.
            For i = (lstEntries.SelectedIndices.Count - 1) To 0 Step -1
                lstEntries.Items.RemoveAt(lstEntries.SelectedIndices(i))
            Next i
        End If

        ' Reselects the first selected position, or the last item if that passed the end. With 3
        ' items and index 2 removed, Count is 2, so index 1 is selected; an empty list gives -1,
        ' meaning no selection.
        If SelIDX < lstEntries.Items.Count Then
            lstEntries.SelectedIndex = SelIDX
        Else
            lstEntries.SelectedIndex = lstEntries.Items.Count - 1
        End If

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' removes all items

        lstEntries.Items.Clear()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

End Class
