''' <summary>
''' Runs a dialog for building colours and keeping a named list of custom colours. The alpha, red,
''' green and blue channels each have a track bar and an up-down box, and these eight controls are
''' kept in step. The shared flag bUpdating makes handlers ignore the change events their own writes
''' cause. Every path ends in UpdateSamples, which rebuilds the colour from the track bars and shows
''' it. Saving or deleting changes the CustomColors collection, persists it, and refills this list
''' and the lists on the two other colour forms.
''' </summary>
Public Class frmEditColors

    ''' <summary>
    ''' While True, the control change handlers return at once, so writing one control from code
    ''' does not start another round of writes. Set it before any programmatic write to a track bar,
    ''' up-down box or the combo box, and clear it afterwards.
    ''' </summary>
    Private bUpdating As Boolean = False

    ''' <summary>
    ''' A custom colour is looked up in the list by name and selected, which also fills in its name.
    ''' Any other colour only sets the channel controls and samples, and the name box is left as it
    ''' was.
    ''' </summary>
    Public Sub Init(ByVal InitialItem As ColorItem)
        Try
            ' ShowColors sets bUpdating, so the selection it makes does not raise
            ' UpdateForSelectedColor. The loop below calls it explicitly after choosing the match.
            ShowColors(True)

            If InitialItem.Custom = True Then
                For Each itm As ColorItem In cboColors.Items
                    If itm.Name = InitialItem.Name Then
                        cboColors.SelectedItem = itm
                        UpdateForSelectedColor()
                        Exit For
                    End If
                Next
            Else
                UpdateForSpecificColor(InitialItem.Value)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub ShowColors(Optional ByVal PreserveIndex As Boolean = False)
        ' Short is wide enough for the index; CShort(-1) stays -1, which the next check turns into
        ' 0.
        Dim iCurSel As Short = 0

        Try
            bUpdating = True

            If PreserveIndex = True Then
                iCurSel = CShort(cboColors.SelectedIndex)
            End If

            ' No selection (-1) falls back to the first item, so a refill after an empty selection
            ' still picks something.
            If iCurSel = -1 Then iCurSel = 0

            ' Clearing the items also drops the selection. If the old index is past the new end,
            ' for example index 2 when only two items remain, nothing is selected afterwards.
            cboColors.Items.Clear()

            For Each itm As ColorItem In CustomColors
                Me.cboColors.Items.Add(itm)
            Next

            If PreserveIndex = True Then
                If cboColors.Items.Count > iCurSel Then cboColors.SelectedIndex = iCurSel
            Else
                If cboColors.Items.Count > 0 Then cboColors.SelectedIndex = 0
            End If

            bUpdating = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmEditColors_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The combo box is drawn by the two handlers below. They are attached in Load, which
            ' runs once for the form instance, so they are not added twice.
            AddHandler cboColors.DrawItem, AddressOf DrawColorItemHandler
            AddHandler cboColors.MeasureItem, AddressOf MeasureItemHandler

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub cboColors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColors.SelectedIndexChanged
        Try
            If bUpdating = True Then Exit Sub

            UpdateForSelectedColor()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The selected item's colour is pushed into the channel controls first. The name box is filled
    ''' after that so the saved name matches the shown colour.
    ''' </summary>
    Private Sub UpdateForSelectedColor()
        Try
            Dim itm As ColorItem = CType(cboColors.SelectedItem, ColorItem)

            If Not itm Is Nothing Then
                bUpdating = True

                Dim col As Color = itm.Value
                UpdateForSpecificColor(col)

                bUpdating = False

                txtColorName.Text = itm.Name
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Each channel byte (0 to 255) goes to both its track bar and its up-down box. The flag stops
    ''' their change events from writing back. UpdateSamples is called only after the flag is
    ''' cleared, and it reads the track bars.
    ''' </summary>
    Private Sub UpdateForSpecificColor(ByVal NewColor As Color)
        Try
            bUpdating = True

            tbAlpha.Value = CInt(NewColor.A)
            tbRed.Value = CInt(NewColor.R)
            tbGreen.Value = CInt(NewColor.G)
            tbBlue.Value = CInt(NewColor.B)

            updAlpha.Value = CDec(NewColor.A)
            updRed.Value = CDec(NewColor.R)
            updGreen.Value = CDec(NewColor.G)
            updBlue.Value = CDec(NewColor.B)

            bUpdating = False
            UpdateSamples()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tbAlpha_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAlpha.Scroll
        Try
            If bUpdating = True Then Exit Sub

            bUpdating = True

            ' The alpha label shows black at the chosen alpha, so the label shows opacity on its
            ' own.
            lblAlpha.BackColor = Color.FromArgb(tbAlpha.Value, 0, 0, 0)
            ' The up-down box raises ValueChanged here, but that handler returns because the flag
            ' is already set.
            updAlpha.Value = tbAlpha.Value

            ' The red, green and blue labels are painted with the current alpha, so they must be
            ' recoloured when alpha changes.
            UpdateAlphas()
            UpdateSamples()

            bUpdating = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub updAlpha_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updAlpha.ValueChanged
        Try
            If bUpdating = True Then Exit Sub

            bUpdating = True

            ' Convert.ToInt32 rounds the decimal up-down value to a whole number for the track
            ' bar.
            tbAlpha.Value = Convert.ToInt32(updAlpha.Value)
            lblAlpha.BackColor = Color.FromArgb(tbAlpha.Value, 0, 0, 0)

            UpdateAlphas()
            UpdateSamples()

            bUpdating = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Each label shows its single channel over zero for the others, using the current alpha. For
    ''' example, alpha 128 and red 200 give the red label ARGB (128, 200, 0, 0).
    ''' </summary>
    Private Sub UpdateAlphas()
        Try
            lblRed.BackColor = Color.FromArgb(tbAlpha.Value, tbRed.Value, 0, 0)
            lblGreen.BackColor = Color.FromArgb(tbAlpha.Value, 0, tbGreen.Value, 0)
            lblBlue.BackColor = Color.FromArgb(tbAlpha.Value, 0, 0, tbBlue.Value)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tbRed_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRed.Scroll
        Try
            If bUpdating = True Then Exit Sub

            bUpdating = True

            ' The red label only needs its own channel redrawn, since alpha has not changed.
            lblRed.BackColor = Color.FromArgb(tbAlpha.Value, tbRed.Value, 0, 0)
            updRed.Value = tbRed.Value

            UpdateSamples()

            bUpdating = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub updRed_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updRed.ValueChanged
        Try
            If bUpdating = True Then Exit Sub

            bUpdating = True

            tbRed.Value = Convert.ToInt32(updRed.Value)
            lblRed.BackColor = Color.FromArgb(tbAlpha.Value, tbRed.Value, 0, 0)

            UpdateSamples()

            bUpdating = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tbGreen_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbGreen.Scroll
        Try
            If bUpdating = True Then Exit Sub

            bUpdating = True

            ' This keeps the same pattern as red: the label, then the matching up-down box, then
            ' the samples.
            lblGreen.BackColor = Color.FromArgb(tbAlpha.Value, 0, tbGreen.Value, 0)
            updGreen.Value = tbGreen.Value

            UpdateSamples()

            bUpdating = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub updGreen_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updGreen.ValueChanged
        Try
            If bUpdating = True Then Exit Sub

            bUpdating = True

            tbGreen.Value = Convert.ToInt32(updGreen.Value)
            lblGreen.BackColor = Color.FromArgb(tbAlpha.Value, 0, tbGreen.Value, 0)

            UpdateSamples()

            bUpdating = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tbBlue_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBlue.Scroll
        Try
            If bUpdating = True Then Exit Sub

            bUpdating = True

            ' This keeps the same pattern as red, for the blue channel.
            lblBlue.BackColor = Color.FromArgb(tbAlpha.Value, 0, 0, tbBlue.Value)
            updBlue.Value = tbBlue.Value

            UpdateSamples()

            bUpdating = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub updBlue_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles updBlue.ValueChanged
        Try
            If bUpdating = True Then Exit Sub

            bUpdating = True

            tbBlue.Value = Convert.ToInt32(updBlue.Value)
            lblBlue.BackColor = Color.FromArgb(tbAlpha.Value, 0, 0, tbBlue.Value)

            UpdateSamples()

            bUpdating = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub chkBold_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBold.CheckedChanged
        ' FontStyle.Regular is 0 and Bold is 1, so adding 1 when the box is checked gives Bold.
        Dim fs As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular

        Try
            If chkBold.Checked = True Then fs = fs + 1

            ' All four sample labels get a new font of the same face and size, so only the weight
            ' changes.
            lblBackGroundL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, fs)
            lblBackGroundD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, fs)
            lblForegroundL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, fs)
            lblForegroundD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, fs)

            UpdateSamples()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub txtNewValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewValue.TextChanged
        Try
            ' The text is rewritten only when it differs from its uppercase form. The TextChanged
            ' event raised by the rewrite then finds nothing to change, so the handler does not
            ' loop.
            If txtNewValue.Text <> txtNewValue.Text.ToUpper Then
                ' Setting Text moves the caret to the start, so the typing position is saved and
                ' restored.
                Dim iCaret As Integer = txtNewValue.SelectionStart
                txtNewValue.Text = txtNewValue.Text.ToUpper        'convert any hex to uppercase
                txtNewValue.SelectionStart = iCaret
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Only the display format of the current value changes; UpdateSamples rewrites it in hex or
    ''' decimal.
    ''' </summary>
    Private Sub chkHex_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHex.CheckedChanged
        Try
            UpdateSamples()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Try
            AcceptEnteredValue()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The entered text is read as one packed ARGB integer. For example, decimal -16776961 unpacks
    ''' to A=255, R=0, G=0, B=255, which is opaque blue.
    ''' </summary>
    Public Sub AcceptEnteredValue()
        Dim iVal As Integer
        Dim col As Color

        Try
            If chkHex.Checked Then
                ' In hex mode the result of IntValue is passed straight to Color.FromArgb as the
                ' packed value.
                col = Color.FromArgb(IntValue(txtNewValue.Text))
            Else
                ' Non-numeric decimal input beeps and returns, leaving all controls unchanged.
                If IsNumeric(txtNewValue.Text) = False Then
                    Beep()
                    Exit Sub
                End If

                ' Val reads the number and CInt rounds any fraction to a whole packed value.
                iVal = CInt(Val(txtNewValue.Text))
                col = Color.FromArgb(iVal)
            End If
            bUpdating = True

            tbAlpha.Value = CInt(col.A)
            tbRed.Value = CInt(col.R)
            tbGreen.Value = CInt(col.G)
            tbBlue.Value = CInt(col.B)

            updAlpha.Value = CDec(col.A)
            updRed.Value = CDec(col.R)
            updGreen.Value = CDec(col.G)
            updBlue.Value = CDec(col.B)

            bUpdating = False
            UpdateSamples()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnSaveColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveColor.Click
        Try
            ' The name is the key in CustomColors, so an empty name is refused before any lookup.
            If txtColorName.Text = vbNullString Then
                MsgBox("Please enter a name for the color")
                txtColorName.Focus()
            ElseIf CustomColors.Contains(txtColorName.Text) Then
                If MsgBox("Replace color " & txtColorName.Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim itm As ColorItem = CType(CustomColors(txtColorName.Text), ColorItem)
                    ' The existing item is changed in place. lblSample.BackColor holds the colour
                    ' last built by UpdateSamples.
                    itm.Value = lblSample.BackColor

                    SaveColors()
                    ShowColors(True)
                    frmColorFont.ShowStdColors(True)
                    frmColorFontWeb.ShowStdColors(True)
                End If
            Else
                ' The name is used as both the item's name and its key, which is what the Contains
                ' check above and Remove in btnDelete_Click look up.
                CustomColors.Add(New ColorItem(txtColorName.Text, lblSample.BackColor, True), txtColorName.Text)
                SaveColors()
                ShowColors(True)
                ' The colour windows are hidden, not closed, so their lists are refilled here.
                frmColorFont.ShowStdColors(True)
                frmColorFontWeb.ShowStdColors(True)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' With nothing selected the cast gives Nothing, and the delete is skipped.
            Dim itm As ColorItem = CType(cboColors.SelectedItem, ColorItem)

            If Not itm Is Nothing Then
                If MsgBox("Delete color " & itm.Name & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    ' The collection is keyed by name, so the item is removed by its name.
                    CustomColors.Remove(itm.Name)
                    SaveColors()
                    ShowColors(True)
                    frmColorFont.ShowStdColors(True)
                    frmColorFontWeb.ShowStdColors(True)

                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnColorSampler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColorSampler.Click
        Try

            With My.Forms.frmSampler
                ' The sampler copies this form's TopMost setting, so it is not left behind this
                ' form when this form stays on top.
                .TopMost = Me.TopMost
                .Show()
            End With

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' The form is hidden, not closed, so the form and its control values stay as they are
            ' until it is shown again.
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub DrawColorItemHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Try
            ' The item for the row being drawn is found by the index that the event passes in.
            Dim itm As ColorItem = CType(cboColors.Items(e.Index), ColorItem)

            e.DrawBackground()
            e.DrawFocusRectangle()

            Using brSwatch As New SolidBrush(itm.Value), pnBorder As New Pen(Color.Black), _
                  fntItem As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular), _
                  brText As New SolidBrush(Color.Black)
                ' The swatch is an 18-pixel square inset 2 pixels from the row's top-left corner,
                ' and it gets a black border. The name starts at x + 24, just right of the swatch.
                e.Graphics.FillRectangle(brSwatch, e.Bounds.X + 2, e.Bounds.Y + 2, 18, 18)
                e.Graphics.DrawRectangle(pnBorder, e.Bounds.X + 2, e.Bounds.Y + 2, 18, 18)
                e.Graphics.DrawString(itm.Name, _
                          fntItem, _
                          brText, e.Bounds.X + 24, e.Bounds.Y + 4)
            End Using
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub MeasureItemHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.MeasureItemEventArgs)
        Try
            ' A height of 23 fits the 18-pixel swatch with its 2-pixel inset and leaves a small
            ' margin below.
            e.ItemHeight = 23
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub UpdateSamples()
        Try
            ' The colour is built only from the track bars, so callers must update them before
            ' calling this.
            Dim c As Color = Color.FromArgb(tbAlpha.Value, tbRed.Value, tbGreen.Value, tbBlue.Value)

            lblSample.BackColor = c
            ' The same colour is shown as the background of two labels and as the text colour of
            ' two others, so it can be seen in both roles.
            lblBackGroundL.BackColor = c
            lblBackGroundD.BackColor = c

            lblForegroundL.ForeColor = c
            lblForegroundD.ForeColor = c

            If chkHex.Checked = True Then
                ' Hex of the signed ARGB value gives its eight hex digits. For example, opaque
                ' blue (-16776961) shows as FF0000FF, the form that hex entry accepts.
                txtCurValue.Text = Hex(c.ToArgb)
            Else
                txtCurValue.Text = CStr(c.ToArgb)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub


End Class
