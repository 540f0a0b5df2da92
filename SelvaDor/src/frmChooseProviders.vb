' Lets the user tick which providers of the current search form to use, and saves the ticked names
' to a file. ShowProviders fills the list from the form's URL entries, all checked. OK writes the
' checked names and hides the form with DialogResult OK. Cancel calls
' frmSelvaDor.LoadFormSearchProviders(Nothing) and hides it. Every handler logs exceptions rather
' than raising them.
Imports System.Windows.Forms
Imports System
Imports System.Windows
Imports System.io

Public Class frmChooseProviders

    Public Sub ShowProviders()
        Try
            lvwProviders.Items.Clear()

            Dim u As SearchForms.URLEntry
            Dim item As ListViewItem

            ' Reads pane index 1 only; since each row starts checked, the file lists every
            ' provider unless some are unticked.
            For Each u In CurrentSearchForm.Panes(1).URLs
                ' The first column stays blank and the name goes in sub-item 1, which
                ' ProviderChecked and SaveSearchProviders both read.
                item = lvwProviders.Items.Add("")
                item.SubItems.Add(u.Name)
                item.Checked = True
            Next

            If lvwProviders.Items.Count > 0 Then
                lvwProviders.Items(0).Selected = True
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub frmChooseProviders_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            'work around for bug in winforms anchoring feature
            pnlProviders.Size = New Size(Me.Width - 16, Me.Height - 78)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the checked state of the first row whose name matches exactly, or False if no row
    ''' matches or the lookup throws.
    ''' </summary>
    Private Function ProviderChecked(ByVal ProviderName As String)
        Try
            Dim item As ListViewItem
            For Each item In lvwProviders.Items
                If item.SubItems(1).Text = ProviderName Then
                    Return item.Checked
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

        Return False

    End Function
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Try
            ' SaveSearchProviders catches its own errors, so the dialog still returns OK when the
            ' save fails.
            SaveSearchProviders()
            Me.DialogResult = DialogResult.OK
            Me.Hide()

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Try
            frmSelvaDor.LoadFormSearchProviders(Nothing)
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub SaveSearchProviders()
        Try
            Dim ts As StreamWriter
            Dim sFileName As String
            Dim item As ListViewItem

            ' For a form named Web this gives sFormsPath & "Web\Web.pvd".
            sFileName = sFormsPath & CurrentSearchForm.Name & "\" & CurrentSearchForm.Name & ".pvd"

            ' This constructor overwrites any existing file; checked names are written one per
            ' line in list order.
            ts = New StreamWriter(sFileName)
            For Each item In lvwProviders.CheckedItems
                ts.WriteLine(item.SubItems(1).Text)
            Next

            ts.Close()
            ts.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
End Class
