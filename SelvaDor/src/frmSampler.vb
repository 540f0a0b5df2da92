''' <summary>
''' Lets the user paste a clipboard image into a picture box and read the color of the pixel under
''' the mouse. A paste comes from the Paste button or from Ctrl+V, which replaces and disposes any
''' earlier image. Moving the mouse turns the screen cursor position into image coordinates, reads
''' that pixel and passes its ARGB value to ShowColorValues, which fills the swatches and text
''' boxes. Clicking the image hands the shown value to frmEditColors. Every handler sends exceptions
''' to LogError rather than letting them escape.
''' </summary>
Public Class frmSampler

    Private Sub frmSampler_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' The details panel starts 10 pixels below the image panel's bottom edge; with a form
            ' height of 600 the image panel is 364 high and the details panel's top is 374.
            Me.pnlSampleImage.Size = New Size(Me.Width - 16, Me.Height - 236)
            Me.pnlColorDetails.Top = Me.Height - 226
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmSampler_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.Control Then
                Select Case e.KeyCode
                    Case Keys.V
                        ' While the scrapbook's rich text box has focus, the key press is left
                        ' unhandled, so Ctrl+V there still reaches that box.
                        If Not frmScrapBook.rtfScraps.Focused Then
                            e.Handled = True
                            e.SuppressKeyPress = True
                            PasteImage()
                        End If
                End Select
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        Try
            PasteImage()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub pbTexture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbSample.Click
        Try
            With frmEditColors
                ' Whatever txtColor shows is sent, so it is hex or decimal depending on chkHex at
                ' the last mouse move.
                .txtNewValue.Text = txtColor.Text
                .AcceptEnteredValue()
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub pbTexture_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbSample.MouseMove
        Try
            If pbSample.Image Is Nothing = False Then
                ' The form and panel positions plus fixed offsets are subtracted, so this works
                ' only if the image is drawn unscaled at the panel's top-left.
                Dim intMouseX As Short = Cursor.Position.X - Me.Left - pnlSampleImage.Left - 5
                Dim intMouseY As Short = Cursor.Position.Y - Me.Top - pnlSampleImage.Top - 31
                Using bmpTextureClone As Bitmap = pbSample.Image.Clone

                    ' The bounds check stops GetPixel from throwing when the cursor is over the
                    ' picture box but outside the image.
                    If bmpTextureClone Is Nothing = False AndAlso (intMouseX >= 0 And intMouseY >= 0 And intMouseX < bmpTextureClone.Width And intMouseY < bmpTextureClone.Height) Then
                        ShowColorValues(bmpTextureClone.GetPixel(intMouseX, intMouseY).ToArgb)
                    End If
                End Using
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Hiding keeps the form and its pasted image for the next time it is shown.
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub PasteImage()
        Try
            If Clipboard.ContainsImage Then
                'Check to see if an image already exists
                If pbSample.Image Is Nothing = False Then
                    ' The old image is disposed first so its bitmap resources are not held until
                    ' garbage collection.
                    pbSample.Image.Dispose()
                    pbSample.Image = Nothing
                End If
                'Paste the copied image to the screen
                pbSample.Image = Clipboard.GetImage
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub ShowColorValues(ByVal ColorValue As Integer)
        Try
            Dim clrPoint As Color = Color.FromArgb(ColorValue)
            'Show the color under the cursor
            lblColor.BackColor = clrPoint
            'Show the alpha, red, green and blue parts of the color
            lblAlphaSample.BackColor = Color.FromArgb(clrPoint.A, 0, 0, 0)
            lblRedSample.BackColor = Color.FromArgb(clrPoint.A, clrPoint.R, 0, 0)
            lblGreenSample.BackColor = Color.FromArgb(clrPoint.A, 0, clrPoint.G, 0)
            lblBlueSample.BackColor = Color.FromArgb(clrPoint.A, 0, 0, clrPoint.B)
            If chkHex.Checked Then
                ' A negative ARGB value gives eight hex digits, so opaque red (-65536) shows as
                ' FFFF0000, but the parts are not padded, so 5 shows as 5.
                txtColor.Text = Hex(ColorValue)
                txtAlpha.Text = Hex(clrPoint.A)
                txtRed.Text = Hex(clrPoint.R)
                txtGreen.Text = Hex(clrPoint.G)
                txtBlue.Text = Hex(clrPoint.B)
            Else
                ' An alpha of 128 or more sets the sign bit, so opaque colors show as negative
                ' numbers here.
                txtColor.Text = ColorValue
                txtAlpha.Text = clrPoint.A
                txtRed.Text = clrPoint.R
                txtGreen.Text = clrPoint.G
                txtBlue.Text = clrPoint.B
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

End Class
