''' <summary>
''' Lets the user choose an output file and one of three formats, then passes the caller's ranks
''' collection and its Search, Target and URL strings to the matching export routine. The caller
''' must set those four public fields before Export is clicked. The format index sets the default
''' file extension, whether Append is shown, and which exporter runs.
''' </summary>
Public Class frmExportRanks
    Public CurrentRanks As Collection
    Public Search As String
    Public Target As String
    Public URL As String

    Private Sub frmExportRanks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Setting the index raises SelectedIndexChanged, so Append visibility is set at load.
            ' Without a selection the index stays -1 and no export branch would match.
            If cboFormat.Items.Count > 0 Then cboFormat.SelectedIndex = 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub cboFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFormat.SelectedIndexChanged
        Try
            ' Append is offered only for indexes 0 and 1, because the XML exporter takes no append
            ' flag; for example, index 2 gives 2 < 2 = False.
            chkAppend.Visible = cboFormat.SelectedIndex < 2
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnSetFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetFile.Click
        Try
            If dlgSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtFile.Text = dlgSave.FileName
                ' InStr searches the whole path, so a dot in a folder name also stops an extension
                ' from being added.
                If InStr(txtFile.Text, ".") = 0 Then
                    Select Case cboFormat.SelectedIndex
                        Case 0 : txtFile.Text &= ".csv"
                        Case 1 : txtFile.Text &= ".txt"
                        Case 2 : txtFile.Text &= ".xml"
                    End Select
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Try
            ' Under VB string comparison, Trim of blank text equals Nothing, so whitespace-only
            ' names are rejected.
            If Trim(txtFile.Text) = Nothing Then
                MsgBox("No file name has been entered.")
            Else
                Select Case cboFormat.SelectedIndex
                    Case 0 : ExportRanksCSV(CurrentRanks, txtFile.Text, chkHeader.Checked, chkFirstOnly.Checked, chkAppend.Checked)
                    Case 1 : ExportRanksText(CurrentRanks, txtFile.Text, Search, Target, URL, chkHeader.Checked, chkFirstOnly.Checked, chkAppend.Checked)
                    Case 2 : ExportRanksXML(CurrentRanks, txtFile.Text, Search, Target, URL, chkHeader.Checked, chkFirstOnly.Checked)
                End Select
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' A modal ShowDialog caller receives Cancel, and Hide leaves the instance and its
            ' fields undisposed.
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
End Class
