''' <summary>
''' Dialog for editing the quick list: the left list view shows the provider groups of the chosen
''' category that are not yet in the shortlist, and the right list box holds the shortlist itself.
''' ShowQuickList seeds the shortlist from the compact window's dropdown, and ShowGroups filters
''' groups against that shortlist by name, so calling ShowGroups after ShowQuickList keeps chosen
''' groups out of the left list. The add, remove and shift buttons edit only lstQuickList. OK hands
''' the shortlist to the dropdowns of both search windows, while Cancel leaves them untouched.
''' </summary>
Public Class frmQuickList

    ''' <summary>
    ''' Rebuilds the group list from scratch on each call, so it also serves as the refresh after a
    ''' category change; the first row is selected when any rows remain after filtering.
    ''' </summary>
    Public Sub ShowGroups()
        Try
            lvwGroups.Items.Clear()
            AddGroups(MyProviderGroups)
            SortListView(lvwGroups, 0, False)
            If lvwGroups.Items.Count > 0 Then
                lvwGroups.Items(0).Selected = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' A group is listed only if it fits the selected category and its name is not already in the
    ''' shortlist; the Tag keeps the group object for AddEntry.
    ''' </summary>
    Public Sub AddGroups(ByVal Groups As Collection)
        Try
            For Each ProviderGroup As ProviderGroup In Groups
                If CategoryMatches(ProviderGroup) And Not InQuickList(ProviderGroup) Then
                    Dim itm As ListViewItem = lvwGroups.Items.Add(ProviderGroup.Name)
                    itm.SubItems.Add(ProviderGroup.Desc)
                    itm.Tag = ProviderGroup
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' With no category selected every group is rejected, leaving the list empty. A category whose
    ''' ID is "0" matches every group, e.g. ID "0" against a group of category "5" gives True. A
    ''' selected item that is not a Category makes the cast fail, which is logged and read as no
    ''' match.
    ''' </summary>
    Private Function CategoryMatches(ByVal ProviderGroup As ProviderGroup) As Boolean
        Try
            Dim Category As Category = tscCategories.SelectedItem
            If Category Is Nothing Then
                Return False
            Else
                Return Category.ID = ProviderGroup.Category Or Category.ID = "0"
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Items are read late-bound, so an item without a Name property raises an error that is
    ''' logged, and the group is treated as absent.
    ''' </summary>
    Private Function InQuickList(ByVal ProviderGroup As ProviderGroup) As Boolean
        Try
            For Each p As Object In lstQuickList.Items
                ' Entries, groups or providers, are compared by Name, so a different object with
                ' the same name still counts as present.
                If p.Name = ProviderGroup.Name Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function

    Public Sub ShowQuickList()
        Try
            lstQuickList.Items.Clear()
            ' The shortlist is seeded from the compact window's dropdown only. Items are groups or
            ' providers, as the saved quick list holds both.
            For Each p As Object In My.Forms.frmMiniFind.cboQuickList.Items
                lstQuickList.Items.Add(p)
            Next
            ' Clear dropped any earlier selection, so the first entry is selected whenever the
            ' list is not empty.
            If lstQuickList.Items.Count > 0 Then
                lstQuickList.SelectedIndex = 0
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmQuickList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The toolstrip's background image is painted in place; if it is missing or not a
            ' Bitmap, the conversion fails and the error is only logged.
            PaintImageUpper(tsCategories.BackgroundImage)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub PaintImageUpper(ByVal i As Drawing.Bitmap)
        Try
            Dim g As Graphics = Graphics.FromImage(i)
            Dim r As New Rectangle(0, 0, i.Width, tsCategories.Height)
            Dim lg As New Drawing2D.LinearGradientBrush(r, Color.LightYellow, Color.PaleGoldenrod, Drawing2D.LinearGradientMode.Vertical)

            ' The fill starts one pixel down and runs one pixel past the strip's bottom, leaving
            ' the top row of the image unpainted.
            g.FillRectangle(Brushes.LightYellow, 0, 1, tsCategories.Width - 2, tsCategories.Height + 1)

            g.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Private Sub PaintImageLower(ByVal i As Drawing.Bitmap)
        Try
            Dim g As Graphics = Graphics.FromImage(i)
            Dim r As New Rectangle(0, 0, i.Width, pnlBottom.Height)
            Dim lg As New Drawing2D.LinearGradientBrush(r, Color.SteelBlue, Color.White, Drawing2D.LinearGradientMode.Vertical)

            ' The gradient is inset one pixel on each side of the panel, leaving a border of the
            ' original image.
            g.FillRectangle(lg, 1, 1, pnlBottom.Width - 2, pnlBottom.Height - 2)
            lg.Dispose()
            g.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmQuickList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            ' Both panels track the form size with fixed margins. For example, a form 800 wide
            ' gives pnlProviders 514 and lvwGroups 504, and with a first column of 150 the
            ' description column gets 504 - 150 - 24 = 330, clamped at 0 on narrow forms.
            pnlProviders.Size = New Size(Width - 286, Height - 76)
            With lvwGroups
                .Size = New Size(pnlProviders.Width - 10, pnlProviders.Height - 64)
                .Columns(1).Width = Max(0, .Width - .Columns(0).Width - 24)
            End With
            pnlQuickList.Height = Me.Height - 76
            pnlQuickList.Left = Me.Width - 276
            pnlQuickListInner.Height = pnlQuickList.Height - 68
            ' Centres the shift buttons against the inner panel; the halves are Doubles and are
            ' rounded when assigned to Top.
            pnlQuickListShift.Top = lstQuickList.Top + pnlQuickListInner.Height / 2 - pnlQuickListShift.Height / 2
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub lvwProviders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwGroups.DoubleClick
        Try
            AddEntry()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            AddEntry()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Adding leaves the row in lvwGroups; it drops out only when ShowGroups runs again and
    ''' InQuickList filters it.
    ''' </summary>
    Private Sub AddEntry()
        Try
            If lvwGroups.SelectedItems.Count > 0 Then
                For Each itm As ListViewItem In lvwGroups.SelectedItems
                    If Not InCbo(lstQuickList, itm.Text) Then
                        ' The Tag holds the ProviderGroup, not the text, so the shortlist keeps
                        ' objects like the search windows' quick lists.
                        lstQuickList.Items.Add(itm.Tag)
                    End If
                Next
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnShiftUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShiftUp.Click
        Try
            Dim lst As ListBox = lstQuickList
            If lst.SelectedItems.Count > 0 Then
                ' Only the topmost selection is tested. If it already sits at index 0, nothing
                ' moves, so a selected block keeps its spacing.
                Dim idx As Int16 = lst.SelectedIndices(0)
                If idx > 0 Then
                    ' ShiftItem changes the selection, so the selected indices are taken first.
                    For Each idx In New ArrayList(lst.SelectedIndices)
                        ShiftItem(idx, -1)
                    Next
                End If
            End If
        Catch ex As Exception
            LogError(ex, "", Me)
        End Try
    End Sub
    Private Sub btnShiftDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShiftDown.Click
        Try
            Dim lst As ListBox = lstQuickList
            If lst.SelectedItems.Count > 0 Then
                ' Only the lowest selection is tested against the end of the list, so a block
                ' touching the bottom stays put.
                Dim idx As Int16 = lst.SelectedIndices(lst.SelectedIndices.Count - 1)
                If idx < lst.Items.Count - 1 Then
                    ' The lowest selected entry moves first, so no entry is moved twice.
                    Dim Selected As New ArrayList(lst.SelectedIndices)
                    Selected.Reverse()
                    For Each idx In Selected
                        ShiftItem(idx, 1)
                    Next
                End If
            End If
        Catch ex As Exception
            LogError(ex, "", Me)
        End Try
    End Sub

    ''' <summary>
    ''' Moves one entry by Direction (-1 up, +1 down) and reselects it at its new place. For
    ''' example, iCur 3 with Direction -1 removes the item at 3 and inserts it at 2. Callers must
    ''' keep iCur + Direction inside the list, which the end checks in both button handlers ensure.
    ''' </summary>
    Private Sub ShiftItem(ByVal iCur As Int16, ByVal Direction As Int16)
        Try
            Dim itm As Object = lstQuickList.Items(iCur), iNew As Int16 = iCur + Direction
            lstQuickList.Items.RemoveAt(iCur)
            lstQuickList.Items.Insert(iNew, itm)
            lstQuickList.SetSelected(iNew, True)
        Catch ex As Exception
            LogError(ex, "", Me)
        End Try
    End Sub

    ''' <summary>
    ''' Changing the category rebuilds the group list.
    ''' </summary>
    Private Sub FilterChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscCategories.SelectedIndexChanged
        Try
            ShowGroups()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub lstQuickList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstQuickList.DoubleClick
        Try
            RemoveItems()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            RemoveItems()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub RemoveItems()
        ' The selection index is captured before any removal, since removing items changes it.
        Dim iFirst As Short = lstQuickList.SelectedIndex
        Try
            ' Walking backwards means each removal shifts only indices already checked. For
            ' example, with 5 entries and 1 and 3 selected, 3 and then 1 are removed, and iFirst 1
            ' then selects the entry that followed the first removed one.
            For i As Short = lstQuickList.Items.Count - 1 To 0 Step -1
                If lstQuickList.SelectedIndices.Contains(i) Then
                    lstQuickList.Items.RemoveAt(i)
                End If
            Next
            ' If the removed block reached the end, the new last entry is selected. An emptied
            ' list gives -1, which clears the selection, and so does an iFirst of -1 when nothing
            ' was selected.
            If iFirst < lstQuickList.Items.Count Then
                lstQuickList.SelectedIndex = iFirst
            Else
                lstQuickList.SelectedIndex = lstQuickList.Items.Count - 1
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click
        Try
            ' Only the shortlist is emptied; lvwGroups still shows only the groups that were not
            ' in it until ShowGroups runs again.
            lstQuickList.Items.Clear()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Each search window's dropdown receives the shortlist through CopyCbo. The form is
            ' then hidden rather than closed, so the My.Forms default instance and its lists are
            ' reused on the next opening.
            CopyCbo(lstQuickList, My.Forms.frmMiniFind.cboQuickList, False)
            CopyCbo(lstQuickList, My.Forms.frmSelvaDor.cboQuickList, False)
            Me.DialogResult = DialogResult.OK
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Nothing is copied back, so the dropdowns keep their entries; the edits in
            ' lstQuickList last only until ShowQuickList reseeds it.
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
End Class
