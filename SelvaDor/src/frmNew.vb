Public Class frmNew
    ''' <summary>
    ''' Doubles as the noun in the empty-name warning and as a switch: only the exact value
    ''' "ScrapBook" turns on the duplicate-folder check in TestExit.
    ''' </summary>
    Public WarnLabel As String
    ''' <summary>
    ''' Set by TestExit to the trimmed entry; callers read it once the form hides with DialogResult
    ''' OK.
    ''' </summary>
    Public NewName As String

    ''' <summary>
    ''' The form is hidden rather than closed, so this resets it for each reuse; the category panel
    ''' shows only when asked, and Category goes to SetCbo only when one is given.
    ''' </summary>
    Public Sub InitForm(ByVal Text As String, ByVal WarnLabel As String, Optional ByVal ShowCategories As Boolean = False, Optional ByVal Category As String = Nothing)
        Try
            Me.Text = Text
            Me.WarnLabel = WarnLabel
            txtName.Clear()
            pnlCategory.Visible = ShowCategories
            If Category <> Nothing Then SetCbo(cboCategories, Category)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmNew_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            ' Keeps a fixed 72-pixel margin, e.g. a 400-wide form gives a 328-wide text box.
            txtName.Width = Me.Width - 72
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Marking the key handled and suppressed keeps Enter and Escape from reaching
                    ' the text box.
                    e.Handled = True
                    e.SuppressKeyPress = True
                    TestExit()
                Case Keys.Escape
                    e.Handled = True
                    e.SuppressKeyPress = True
                    DialogResult = Windows.Forms.DialogResult.Cancel
                    Hide()
            End Select
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            TestExit()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            DialogResult = Windows.Forms.DialogResult.Cancel
            txtName.Focus()
            Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub TestExit()
        Try
            ' Trim of blank or all-space text gives "", which the = comparison with Nothing treats
            ' as equal, so such names are rejected.
            NewName = Trim(txtName.Text)
            If NewName = Nothing Then
                MsgBox(WarnLabel & " cannot be saved without a name")
                txtName.Focus()
                Exit Sub
            End If
            If WarnLabel = "ScrapBook" Then
                ' Dir$ returns an empty string when nothing matches, so any result means that name
                ' already exists under sScrapPath.
                If Dir$(sScrapPath & NewName, FileAttribute.Directory) <> Nothing Then
                    MsgBox("A ScrapBook by that name already exists")
                    txtName.Focus()
                    Exit Sub
                End If
            End If
            DialogResult = System.Windows.Forms.DialogResult.OK
            txtName.Focus()
            Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Class
