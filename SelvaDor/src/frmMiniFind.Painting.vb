' Keeps this form's quick list in step with the one on frmSelvaDor, refills the advanced filter
' combos when the quick-list choice changes, lets the window be dragged from most of its panels
' and labels, and paints gradient chrome with rounded corners into PictureBox bitmaps. The three
' Global mouse handlers share xStart, yStart, LeftStart, TopStart and bMoving: MouseDown sets
' them, MouseMove reads them, and MouseUp clears the flag. The paint routines draw onto the Bitmap
' already held in pb.Image, so an image must be assigned first. Most handlers log and swallow any
' exception, so failures never reach the user.
Imports System.Windows.Forms.control
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Partial Public Class frmMiniFind
    Inherits System.Windows.Forms.Form

#Region "Declarations"
#End Region

#Region "Context Menu Handlers"
    ''' <summary>
    ''' Only the first selected group is used, and it is added only when no entry with the same Name
    ''' is already in this form's combo; frmSelvaDor's combo is not checked separately.
    ''' </summary>
    Private Sub tsmAddToQuickList_Click(sender As Object, e As EventArgs) Handles tsmAddToQuickList.Click
        Try
            Dim bTest As Boolean
            If lvwGroups.SelectedItems.Count > 0 Then
                ' Tag is read late-bound, so a Tag without a Name member fails here and the
                ' exception is logged.
                bTest = InCbo(cboQuickList, lvwGroups.SelectedItems(0).Tag.Name)
                If Not bTest Then
                    ' The same Tag object goes into this combo and the one on frmSelvaDor, and it
                    ' is selected in both, so the two lists keep the same entries in the same
                    ' order.
                    cboQuickList.Items.Add(lvwGroups.SelectedItems(0).Tag)
                    frmSelvaDor.cboQuickList.Items.Add(lvwGroups.SelectedItems(0).Tag)
                    SetCbo(cboQuickList, lvwGroups.SelectedItems(0).Tag.Name)
                    SetCbo(frmSelvaDor.cboQuickList, lvwGroups.SelectedItems(0).Tag.Name)
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmRemoveFromQuickList_Click(sender As Object, e As EventArgs) Handles tsmRemoveFromQuickList.Click
        Try
            ' One index is used for both combos, which holds only while both lists keep the same
            ' entries in the same order. With nothing selected, SelectedIndex is -1 and is passed
            ' on unchanged.
            Dim index As Short = cboQuickList.SelectedIndex
            RemoveComboEntry(cboQuickList, index)
            RemoveComboEntry(frmSelvaDor.cboQuickList, index)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both Manage Quick List menu items. The dialog's lists are filled before it opens,
    ''' and its TopMost follows bMiniTopmost only while it is shown modally; it is set back to False
    ''' once ShowDialog returns.
    ''' </summary>
    Private Sub ManageQuickListClick(sender As Object, e As EventArgs) Handles tsmManageQuickListQ.Click, tsmManageQuicklistD.Click
        Try
            With frmQuickList
                .ShowQuickList()
                .ShowGroups()
                .TopMost = bMiniTopmost
                .ShowDialog()
                .TopMost = False
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region "Control Events"
    Private Sub cboQuickList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboQuickList.SelectedIndexChanged
        Dim p As Provider
        Try
            ' A selection of -1 (no item) does nothing.
            If cboQuickList.SelectedIndex > -1 Then
                ' A Provider item is passed on by its Name, and only when it has a Parser; any
                ' other kind of item object is passed to FillAdvancedCombos as it is.
                If TypeOf (cboQuickList.SelectedItem) Is Provider Then
                    p = DirectCast(cboQuickList.SelectedItem, Provider)
                    If p.Parser = Nothing Then Exit Sub
                    DataAdvanced.FillAdvancedCombos(cboQuickList.SelectedItem.Name)
                Else
                    DataAdvanced.FillAdvancedCombos(cboQuickList.SelectedItem)
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnProviders_Click(sender As Object, e As EventArgs) Handles btnProviders.Click
        Try
            ' Toggles the providers panel: it opens when hidden and closes when shown.
            ShowFullList(Not pnlProviders.Visible)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' BaseProviders is searched before MyProviders, so a name found in both resolves to the base
    ''' entry. Nothing is returned for a Nothing or empty name (VB's = Nothing also matches ""), for
    ''' an unknown name, or after a logged exception.
    ''' </summary>
    Private Function FindProvider(ProviderName As String) As SelvaDor.Provider
        Try
            If Not ProviderName = Nothing Then
                If BaseProviders.Contains(ProviderName) Then
                    Return BaseProviders(ProviderName)
                ElseIf MyProviders.Contains(ProviderName) Then
                    Return MyProviders(ProviderName)
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Any button starts a drag. The cursor position comes from the screen-based MousePosition
    ''' rather than e, so the offsets stay correct whichever child control raised the event.
    ''' </summary>
    Private Sub GlobalMouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, mnuMain.MouseDown, pbTop.MouseDown, pbBottom.MouseDown, pnlCenter.MouseDown, pnlFind.MouseDown, lblExactPhrase.MouseDown, lblAnyWords.MouseDown, lblNotWords.MouseDown, lblAllWords.MouseDown, pnlMoreFilters.MouseDown, lblDomain.MouseDown, lblFormat.MouseDown, lblLocation.MouseDown, lblLinksTo.MouseDown, pnlFilters.MouseDown, lblAge.MouseDown, lblRegion.MouseDown, lblLanguage.MouseDown, lblContent.MouseDown, pnlAdvancedLabel.MouseDown, lblAdvanced.MouseDown, pnlProgress.MouseDown, lblSearching.MouseDown, pnlProviders.MouseDown
        Try
            xStart = MousePosition.X
            yStart = MousePosition.Y
            LeftStart = Me.Left
            TopStart = Me.Top
            bMoving = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub GlobalMouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, mnuMain.MouseMove, pbTop.MouseMove, pbBottom.MouseMove, pnlCenter.MouseMove, pnlFind.MouseMove, lblExactPhrase.MouseMove, lblAnyWords.MouseMove, lblNotWords.MouseMove, lblAllWords.MouseMove, pnlMoreFilters.MouseMove, lblDomain.MouseMove, lblFormat.MouseMove, lblLocation.MouseMove, lblLinksTo.MouseMove, pnlFilters.MouseMove, lblAge.MouseMove, lblRegion.MouseMove, lblLanguage.MouseMove, lblContent.MouseMove, pnlAdvancedLabel.MouseMove, lblAdvanced.MouseMove, pnlProgress.MouseMove, lblSearching.MouseMove, pnlProviders.MouseMove
        Try
            If bMoving Then
                ' Example: the drag starts with the cursor at X=500 and Left=200; when the cursor
                ' reaches 520, Left becomes 200 - (500 - 520) = 220. A move with no button down
                ' ends the drag, which covers a release that no MouseUp handler saw.
                If Not e.Button = MouseButtons.None Then
                    Me.Left = LeftStart - (xStart - MousePosition.X)
                    Me.Top = TopStart - (yStart - MousePosition.Y)
                Else
                    bMoving = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub GlobalMouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, mnuMain.MouseUp, pbTop.MouseUp, pbBottom.MouseUp, pnlCenter.MouseUp, pnlFind.MouseUp, lblExactPhrase.MouseUp, lblAnyWords.MouseUp, lblNotWords.MouseUp, lblAllWords.MouseUp, pnlMoreFilters.MouseUp, lblDomain.MouseUp, lblFormat.MouseUp, lblLocation.MouseUp, lblLinksTo.MouseUp, pnlFilters.MouseUp, lblAge.MouseUp, lblRegion.MouseUp, lblLanguage.MouseUp, lblContent.MouseUp, pnlAdvancedLabel.MouseUp, lblAdvanced.MouseUp, pnlProgress.MouseUp, lblSearching.MouseUp, pnlProviders.MouseUp
        ' Ends the drag so that later mouse moves no longer shift the form.
        bMoving = False
    End Sub

    ''' <summary>
    ''' Sizes come from pnlTop, not pb, so the bitmap is expected to match pnlTop. The default
    ''' TitleLeft of -999 means that no title is drawn.
    ''' </summary>
    Private Sub PaintTop(pb As PictureBox, Optional TitleLeft As Int16 = -999)
        Dim bmp As Bitmap
        Dim g As Graphics
        Dim linGrBrush As LinearGradientBrush
        Dim upper As Int16
        Dim width As Int16
        Try
            bmp = DirectCast(pb.Image, Bitmap)
            g = Graphics.FromImage(bmp)
            upper = pnlTop.Height - 1
            width = pnlTop.Width - 1
            ' Clearing to the form's TransparencyKey lets the pixels outside the rounded corners
            ' show through.
            g.Clear(TransparencyKey)
            ' The top edge runs from x=4 to width-4 and the sides start at y=4, leaving gaps for
            ' the 8x8 arcs below. The arc from 180 to 270 degrees joins (0,4) to (4,0), and the
            ' arc from 270 to 360 joins (width-4,0) to (width,4).
            g.DrawLine(Pens.Gray, 4, 0, width - 4, 0)
            g.DrawLine(Pens.Gray, 0, 4, 0, pnlTop.Height - 1)
            g.DrawLine(Pens.Gray, width, 4, width, pnlTop.Height - 1)
            g.DrawLine(Pens.Gray, 0, pnlTop.Height - 1, width - 1, pnlTop.Height - 1)
            linGrBrush = New LinearGradientBrush(New Rectangle(0, 0, width - 1, pnlTop.Height), Color.White, Color.SteelBlue, LinearGradientMode.Vertical)
            g.FillRectangle(linGrBrush, 1, 1, width - 1, upper - 1)
            linGrBrush.Dispose()
            g.DrawArc(Pens.Gray, 0, 0, 8, 8, 180, 90)
            g.DrawArc(Pens.Gray, width - 8, 0, 8, 8, 270, 90)
            ' The title is drawn after the gradient fill so that it sits on top of it.
            If Not TitleLeft = -999 Then g.DrawString("selvaDor", metaFont, Brushes.Navy, TitleLeft, 2)
            ' Drawing into the bitmap in place does not repaint the PictureBox, so Refresh is
            ' needed to show the change.
            pb.Refresh()
            g.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region "Picture Painting"
    ''' <summary>
    ''' Fills the whole given bitmap with the top gradient, without clearing it first or drawing a
    ''' border. Its sizes come from pnlTop, and the gradient runs over pnlTop's height.
    ''' </summary>
    Private Sub PaintImageUpper(i As Bitmap)
        Dim g As Graphics
        Dim linGrBrush As LinearGradientBrush
        Try
            g = Graphics.FromImage(i)
            linGrBrush = New LinearGradientBrush(New Rectangle(0, 0, i.Width, pnlTop.Height), Color.White, Color.SteelBlue, LinearGradientMode.Vertical)
            g.FillRectangle(linGrBrush, 0, 1, pnlTop.Width - 2, pnlTop.Height + 1)
            linGrBrush.Dispose()
            g.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The reverse of PaintImageUpper: a SteelBlue-to-White fill sized by pnlBottom and inset by
    ''' one pixel on the top and left.
    ''' </summary>
    Private Sub PaintImageLower(i As Bitmap)
        Dim g As Graphics
        Dim linGrBrush As LinearGradientBrush
        Try
            g = Graphics.FromImage(i)
            linGrBrush = New LinearGradientBrush(New Rectangle(0, 0, i.Width, pnlBottom.Height), Color.SteelBlue, Color.White, LinearGradientMode.Vertical)
            g.FillRectangle(linGrBrush, 1, 1, pnlBottom.Width - 2, pnlBottom.Height - 2)
            linGrBrush.Dispose()
            g.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub PaintMiddle(pb As PictureBox)
        Dim bmp As Bitmap
        Dim g As Graphics
        Dim linGrBrush As LinearGradientBrush
        Dim lower As Int16
        Dim width As Int16
        ' The bitmap and Graphics are obtained before the Try, so a failure here, such as pb.Image
        ' being Nothing, goes to the caller instead of being logged.
        bmp = DirectCast(pb.Image, Bitmap)
        g = Graphics.FromImage(bmp)
        lower = pnlBottom.Height - 1
        width = pnlBottom.Width - 1
        Try
            g.Clear(TransparencyKey)
            ' Draws the mirror of PaintTop's outline: a straight full-width top edge, and sides
            ' that stop 4 pixels above the bottom to leave room for the corner arcs.
            g.DrawLine(Pens.Gray, 0, 0, width, 0)
            g.DrawLine(Pens.Gray, 0, 0, 0, lower - 4)
            g.DrawLine(Pens.Gray, width, 0, width, lower - 4)
            g.DrawLine(Pens.Gray, 4, pnlBottom.Height - 1, width - 4, lower)
            linGrBrush = New LinearGradientBrush(New Rectangle(0, 0, width - 1, pnlBottom.Height), Color.SteelBlue, Color.White, LinearGradientMode.Vertical)
            g.FillRectangle(linGrBrush, 1, 1, width - 1, lower - 1)
            linGrBrush.Dispose()
            ' The arcs from 90 to 180 degrees (bottom-left) and from 0 to 90 degrees
            ' (bottom-right) sit in 8x8 boxes that start at lower-8.
            g.DrawArc(Pens.Gray, 0, lower - 8, 8, 8, 90, 90)
            g.DrawArc(Pens.Gray, width - 8, lower - 8, 8, 8, 0, 90)
            pb.Refresh()
            g.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The same outline as PaintMiddle, but the gradient runs from White to SteelBlue and its
    ''' height comes from pnlTop rather than pnlBottom.
    ''' </summary>
    Private Sub PaintBottom(pb As PictureBox)
        Dim bmp As Bitmap
        Dim g As Graphics
        Dim linGrBrush As LinearGradientBrush
        Dim lower As Int16
        Dim width As Int16
        bmp = DirectCast(pb.Image, Bitmap)
        g = Graphics.FromImage(bmp)
        lower = pnlBottom.Height - 1
        width = pnlBottom.Width - 1
        Try
            g.Clear(TransparencyKey)
            g.DrawLine(Pens.Gray, 0, 0, width, 0)
            g.DrawLine(Pens.Gray, 0, 0, 0, lower - 4)
            g.DrawLine(Pens.Gray, width, 0, width, lower - 4)
            g.DrawLine(Pens.Gray, 4, pnlBottom.Height - 1, width - 4, lower)
            linGrBrush = New LinearGradientBrush(New Rectangle(0, 0, width - 1, pnlTop.Height), Color.White, Color.SteelBlue, LinearGradientMode.Vertical)
            g.FillRectangle(linGrBrush, 1, 1, width - 1, lower - 1)
            linGrBrush.Dispose()
            g.DrawArc(Pens.Gray, 0, lower - 8, 8, 8, 90, 90)
            g.DrawArc(Pens.Gray, width - 8, lower - 8, 8, 8, 0, 90)
            pb.Refresh()
            g.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region "Full Mode Code"
    Private Sub tmrFirstFocus_Tick(sender As Object, e As EventArgs) Handles tmrFirstFocus.Tick
        Try
            ' The timer disables itself before setting focus, so each time it is enabled it moves
            ' focus to the search box once.
            tmrFirstFocus.Enabled = False
            cboSearchFor.Focus()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmGroupList_Click(sender As Object, e As EventArgs) Handles tsmGroupList.Click
        Try
            ' Menu route to the same provider-panel toggle as btnProviders.
            ShowFullList(Not (pnlProviders.Visible))
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region

End Class
