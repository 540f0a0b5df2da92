''' <summary>
''' Dialog that lists the provider names in one provider group. ShowProviders fills the title with
''' the member count, the header with the group name, and the list with one row per entry. Escape,
''' Enter and the Done button all hide the form instead of closing it, so one instance can be filled
''' and shown again. Errors in every handler are logged, not rethrown.
''' </summary>
Public Class frmGroupMembers
    Public Sub ShowProviders(ByVal ProviderGroup As ProviderGroup)
        Try
            Me.Text = ProviderGroup.Providers.Count & " Search Group Members"
            Me.lblGroupHeader.Text = ProviderGroup.Name

            Dim lvwItem As ListViewItem
            ' Clearing first stops rows from an earlier call piling up on a reused form.
            Me.lvwProviders.Items.Clear()

            For Each ProviderGroupEntry As ProviderGroupEntry In ProviderGroup.Providers
                lvwItem = Me.lvwProviders.Items.Add(ProviderGroupEntry.ProviderName)

            Next

            If Me.lvwProviders.Items.Count > 0 Then
                Me.lvwProviders.Items(0).Selected = True
            End If


        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub frmGroupMembers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case e.KeyCode
                ' Enter cancels here just as Escape does, rather than confirming as Done does.
                Case Keys.Escape, Keys.Enter
                    e.Handled = True
                    e.SuppressKeyPress = True
                    Me.DialogResult = DialogResult.Cancel
                    Me.Hide()
            End Select

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)

        End Try
    End Sub

    Private Sub frmGroupMembers_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            Me.pnlProviders.Size = New Size(Me.Width - 16, Me.Height - 78)
            ' The single column is 24 less than the list's width, so a 300-wide list gives a
            ' 276-wide column.
            Me.lvwProviders.Columns(0).Width = Me.lvwProviders.Width - 24

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        Try
            Me.DialogResult = DialogResult.OK
            Me.Hide()

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
End Class
