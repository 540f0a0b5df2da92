' Stands in for Infralution.Licensing's EncryptedLicenseInstallForm: the licensing library is not
' served on NuGet and is not part of Mono. It asks for a licence key and refuses every key, so it
' never gives a licence.
Public Class EncryptedLicenseInstallForm

    ''' <summary>
    ''' Asks for a key to install into LicenseFile. No key is accepted, so nothing is written and
    ''' the result is always Nothing.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal LicenseFile As String, ByVal License As EncryptedLicense) As EncryptedLicense
        txtKey.Text = ""
        MyBase.ShowDialog()
        Return Nothing
    End Function

    Private Sub btnInstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInstall.Click
        If Trim(txtKey.Text) = "" Then
            MsgBox("Enter the licence key.", MsgBoxStyle.Information, Me.Text)
        Else
            MsgBox("The key entered is not a valid licence key.", MsgBoxStyle.Exclamation, Me.Text)
            txtKey.SelectAll()
        End If
        txtKey.Focus()
    End Sub

End Class
