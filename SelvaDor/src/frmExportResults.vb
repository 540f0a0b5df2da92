''' <summary>
''' A dialog that writes result data to a file in one of three formats, chosen by the index in
''' cboFormat: 0 is CSV, 1 is text and 2 is XML. The caller fills the public fields CurrentView,
''' CurrentGroup, CurrentSelection, Target and Search, and must set CurrentGroup before calling
''' SetProvider, which fills the provider list. On export, a CurrentSelection that is not Nothing is
''' written in place of CurrentView. Close hides the form with a Cancel result instead of disposing
''' it, so the same instance can be shown again.
''' </summary>
Public Class frmExportResults
    Public CurrentView As Globals.ResultViews
    Public CurrentGroup As ProviderGroup
    Public CurrentSelection As Collection
    Public Target, Search As String

    ''' <summary>
    ''' Rebuilds the list with "All Providers" at index 0, followed by each provider of CurrentGroup
    ''' in order. SetCbo is asked to select Provider, and if nothing ends up selected the list falls
    ''' back to index 0. Errors, such as CurrentGroup being Nothing, are logged and not raised.
    ''' </summary>
    Public Sub SetProvider(ByVal Provider As String)
        Try
            cboProviders.Items.Clear()
            cboProviders.Items.Add("All Providers")
            Dim PEntry As ProviderGroupEntry
            For Each PEntry In CurrentGroup.Providers
                cboProviders.Items.Add(PEntry.ProviderName)
            Next
            SetCbo(cboProviders, Provider)
            If cboProviders.SelectedIndex = -1 Then
                cboProviders.SelectedIndex = 0
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    Private Sub frmExportRanks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Setting the index raises SelectedIndexChanged, so the visibility of the append
            ' option is set before the form first shows.
            If cboFormat.Items.Count > 0 Then cboFormat.SelectedIndex = 0
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

   
    Private Sub cboFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFormat.SelectedIndexChanged
        Try
            ' Append is shown for CSV and text and hidden for XML; with no format selected the
            ' index is -1, which also shows it.
            chkAppend.Visible = (cboFormat.SelectedIndex < 2)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub btnSetFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetFile.Click
        Try
            If dlgSave.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFile.Text = dlgSave.FileName
                ' Only the file name part is checked for a dot, so a dot in a folder name does not
                ' count. For example, "C:\out\ranks" with CSV selected becomes "C:\out\ranks.csv",
                ' while "ranks.v1" is left unchanged.
                If InStr(IO.Path.GetFileName(txtFile.Text), ".") = 0 Then
                    Select Case cboFormat.SelectedIndex
                        Case 0
                            txtFile.Text &= ".csv"
                        Case 1
                            txtFile.Text &= ".txt"
                        Case 2
                            txtFile.Text &= ".xml"
                    End Select
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            ' Trimming an all-blank name gives an empty string, which compares equal to Nothing in
            ' VB, so blank names are rejected too.
            If Trim(txtFile.Text) = Nothing Then
                MsgBox("No file name has been entered.")
            Else
                ' With no selection, the whole CurrentView is exported, filtered by the chosen
                ' provider entry; the XML export takes no append flag.
                If CurrentSelection Is Nothing Then
                    Select Case cboFormat.SelectedIndex
                        Case 0
                            ExportResultssCSV(CurrentView, txtFile.Text, cboProviders.SelectedItem, chkHeader.Checked, chkAppend.Checked)
                        Case 1
                            ExportResultsText(CurrentView, txtFile.Text, cboProviders.SelectedItem, Search, Target, chkHeader.Checked, chkAppend.Checked)
                        Case 2
                            ExportResultsXML(CurrentView, txtFile.Text, cboProviders.SelectedItem, Search, Target, chkHeader.Checked)
                    End Select
                Else
                    Select Case cboFormat.SelectedIndex
                        Case 0
                            ' For a selection, the CSV export is given no provider, unlike the
                            ' text and XML exports.
                            ExportResultssCSV(CurrentSelection, txtFile.Text, chkHeader.Checked, chkAppend.Checked)
                        Case 1
                            ExportResultsText(CurrentSelection, txtFile.Text, cboProviders.SelectedItem, Search, Target, chkHeader.Checked, chkAppend.Checked)
                        Case 2
                            ExportResultsXML(CurrentSelection, txtFile.Text, cboProviders.SelectedItem, Search, Target, chkHeader.Checked)
                    End Select
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
End Class
