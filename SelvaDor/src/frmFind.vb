''' <summary>
''' A floating find dialog that searches the text of one of two host forms, the results window or
''' the scrapbook, chosen by Globals.CurrentFindHost. Each search first passes through CheckTarget,
''' which validates the typed target and adds it to the cboTarget history. The search is then handed
''' to the host's Find method with a start position. A start of -1 means find first, and the
''' position just past the current selection means find next. A return of -1 is shown to the user as
''' no match. The dialog hides rather than closes, so its target history survives between uses, and
''' its screen position is saved separately for each host.
''' </summary>
Public Class frmFind

    ''' <summary>
    ''' Rebuilds the scope choices in cboWhere for the given host and preselects the first one. An
    ''' unrecognised host value leaves the list empty.
    ''' </summary>
    Public Sub SetSearchChoices(ByVal FindHost As Int16)
        Try
            Select Case CType(FindHost, Globals.FindHosts)
                Case Globals.FindHosts.FH_RESULTS
                    cboWhere.Items.Clear()
                    With cboWhere
                        .Enabled = True
                        .Items.Add("Current Provider Tab")
                        .Items.Add("All Provider Tabs")
                        .SelectedIndex = 0
                    End With
                Case Globals.FindHosts.FH_SCRAPBOOK
                    cboWhere.Items.Clear()
                    With cboWhere
                        .Enabled = True
                        .Items.Add("Current Page")
                        .Items.Add("Current Book")
                        .Items.Add("All Books")
                        .SelectedIndex = 0
                    End With
                Case Else
                    cboWhere.Items.Clear()
            End Select

        Catch ex As Exception

        End Try

    End Sub


    Private Sub frmFind_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Raises an exception, which is then logged, if cboWhere has no items, for example
            ' when SetSearchChoices was never called or was given an unknown host.
            cboWhere.SelectedIndex = 0
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' SuppressKeyPress and Handled stop Escape and Enter from reaching the focused
            ' control.
            If e.KeyCode = Keys.Escape Then
                e.SuppressKeyPress = True
                e.Handled = True
                cboTarget.Focus()
                Me.DialogResult = DialogResult.Cancel
                ' Hiding keeps the form instance, so the targets and check box states are still
                ' there when it is shown again.
                Me.Hide()
            ElseIf e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                e.Handled = True
                cboTarget.Focus()
                ' Enter repeats the Find Next logic in btnFindNext_Click, so any change to one
                ' should be mirrored in the other.
                Dim strTarget As String = CheckTarget()
                If strTarget <> vbNullString Then
                    Select Case CType(Globals.CurrentFindHost, Globals.FindHosts)
                        Case Globals.FindHosts.FH_RESULTS
                            With frmSelvaDor
                                If .Find(strTarget, .rtfResults.SelectionStart + .rtfResults.SelectionLength + 1, chkMatchCase.Checked, chkWholeWord.Checked) = -1 Then
                                    MsgBox("No more matches found")
                                End If
                            End With
                        Case Globals.FindHosts.FH_SCRAPBOOK
                            With frmScrapBook
                                If .Find(strTarget, .rtfScraps.SelectionStart + .rtfScraps.SelectionLength + 1, chkMatchCase.Checked, chkWholeWord.Checked) = -1 Then
                                    MsgBox("No more matches found")
                                End If
                            End With
                    End Select
                End If
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmFind_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Move
        Try
            ' Saves the position for each host so that the dialog can reappear where the user last
            ' left it for that host.
            Select Case CType(Globals.CurrentFindHost, Globals.FindHosts)
                Case Globals.FindHosts.FH_RESULTS
                    Globals.ResultsFindLocation = Me.Location
                Case Globals.FindHosts.FH_SCRAPBOOK
                    Globals.ScrapBookFindLocation = Me.Location
            End Select
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnFindFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindFirst.Click
        Try
            Dim strTarget As String = CheckTarget()
            If strTarget <> vbNullString Then
                Select Case CType(Globals.CurrentFindHost, Globals.FindHosts)
                    Case Globals.FindHosts.FH_RESULTS
                        ' Passing -1 as the start asks the host to search from the beginning
                        ' rather than from the current selection.
                        If frmSelvaDor.Find(strTarget, -1, chkMatchCase.Checked, chkWholeWord.Checked) = -1 Then
                            MsgBox("No match found")
                        End If
                    Case Globals.FindHosts.FH_SCRAPBOOK
                        If frmScrapBook.Find(strTarget, -1, chkMatchCase.Checked, chkWholeWord.Checked) = -1 Then
                            MsgBox("No match found")
                        End If
                End Select
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        Try
            Dim strTarget As String = CheckTarget()
            If strTarget <> vbNullString Then
                Select Case CType(Globals.CurrentFindHost, Globals.FindHosts)
                    Case Globals.FindHosts.FH_RESULTS
                        With frmSelvaDor
                            ' The next search starts one character past the end of the current
                            ' selection. For example, a match selected at 10 with length 5 makes
                            ' the next search start at 16. The string itself is never rescanned
                            ' here.
                            If .Find(strTarget, .rtfResults.SelectionStart + .rtfResults.SelectionLength + 1, chkMatchCase.Checked, chkWholeWord.Checked) = -1 Then
                                MsgBox("No more matches found")
                            End If
                        End With
                    Case Globals.FindHosts.FH_SCRAPBOOK
                        With frmScrapBook
                            If .Find(strTarget, .rtfScraps.SelectionStart + .rtfScraps.SelectionLength + 1, chkMatchCase.Checked, chkWholeWord.Checked) = -1 Then
                                MsgBox("No more matches found")
                            End If
                        End With
                End Select
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the trimmed target, or an empty string after warning the user. Callers rely on the
    ''' empty string to skip the search. A new target is added to the history and selected, while
    ''' one already found by InCbo is left where it is.
    ''' </summary>
    Private Function CheckTarget() As String
        Try
            Dim strTarget As String = Trim(cboTarget.Text)
            If strTarget = vbNullString Then
                MsgBox("Please enter a Search Target")
            ElseIf Not Globals.InCbo(cboTarget, strTarget) Then
                cboTarget.SelectedIndex = cboTarget.Items.Add(strTarget)
            End If
            ' Focus is returned to the target box so that the user can keep typing or press Enter
            ' again.
            cboTarget.Focus()
            CheckTarget = strTarget
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
            CheckTarget = "Target"
        End Try
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            cboTarget.Focus()
            Me.Hide()

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmRemoveTarget_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmRemoveTarget.Click
        ' The index is read before removal because RemoveAt changes SelectedIndex.
        Dim intItem As Int16 = cboTarget.SelectedIndex
        Try
            If intItem > -1 Then
                cboTarget.Items.RemoveAt(intItem)
                If cboTarget.Items.Count > 0 Then
                    ' Keeps the selection at the same position after removal, or steps back one
                    ' when the last item was removed. For example, with three items, removing
                    ' index 2 leaves two items and selects index 1. Nothing is selected once the
                    ' list is empty.
                    If intItem < cboTarget.Items.Count Then
                        cboTarget.SelectedIndex = intItem
                    Else
                        cboTarget.SelectedIndex = intItem - 1
                    End If
                End If
            End If

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmClearTargets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmClearTargets.Click
        Try
            If MsgBox("Clear all Find Targets?", vbYesNo, "Confirm Text Find List Reset") = vbYes Then
                cboTarget.Items.Clear()
                ' Clearing Items does not clear the edit text, so it is emptied explicitly.
                cboTarget.Text = vbNullString
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmEditTargets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEditTargets.Click
        Try
            If cboTarget.Items.Count = 0 Then
                MsgBox("There are no Find Targets to edit")
            Else
                With frmEditEntries
                    .Text = "Edit Text Find List"
                    .lstEntries.Items.Clear()
                    ' The history is copied into frmEditEntries so that the edits only take effect
                    ' if the user confirms with OK.
                    For intCtr As Int16 = 0 To cboTarget.Items.Count - 1
                        .lstEntries.Items.Add(cboTarget.Items(intCtr))
                    Next
                    .lstEntries.SelectedIndex = cboTarget.SelectedIndex
                    ' TopMost is dropped while the modal editor is open so that this form cannot
                    ' cover it, and it is restored afterwards whatever the result.
                    TopMost = False
                    If .ShowDialog() = DialogResult.OK Then
                        ' On OK the whole history is replaced by the edited list, and the edited
                        ' selection is carried back.
                        cboTarget.Items.Clear()
                        For intCtr As Int16 = 0 To .lstEntries.Items.Count - 1
                            cboTarget.Items.Add(.lstEntries.Items(intCtr))
                        Next
                        cboTarget.SelectedIndex = .lstEntries.SelectedIndex
                    End If
                    TopMost = True
                End With
            End If
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Class
