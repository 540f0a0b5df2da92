' Lets the user pick one element of the web results page with a radio button, loads that element's
' stored colour, font name, size and weight into the lists, and writes list choices back into the
' matching tWeb* fields. The colour lists are filled from known colours, custom colours and web
' colours, and the font list from installed font families; all three are drawn by the owner-draw
' handlers here. The shared flag bUpdatingControls is raised whenever code, not the user, moves a
' selection, so those moves are not taken as edits. The lists must be filled before the Show*
' methods run, because those methods can only select entries that already exist. Reset, program
' defaults, OK and Cancel each change the fields in a batch and then refresh the controls and the
' sample.
Partial Public Class frmColorFontWeb
    Inherits System.Windows.Forms.Form

#Region "Radio button 'checked changed' handlers"

    ''' <summary>
    ''' Loads the Description element's stored values into the controls. Raising the flag first
    ''' keeps the selections made by the Show calls from being taken as user choices that would
    ''' write back into the same fields.
    ''' </summary>
    Private Sub optSetDescription_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetDescription.CheckedChanged
        Try
            ' Unchecking a button also raises CheckedChanged, so only the newly checked button
            ' acts. Nothing happens while code is itself setting controls, as when UndoAllChanges
            ' checks optSetTitle.
            If Not bUpdatingControls Then
                If optSetDescription.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Description"
                    pnlFonts.Enabled = True
                    ShowColorValue(tWebDescFontColor)
                    ShowFontName(tWebDescFontName)
                    ShowFontSize(tWebDescFontSize)
                    ShowFontWeight(tWebDescFontWeight)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the element labelled "URL", which is backed by the tWebLink* fields.
    ''' </summary>
    Private Sub optSetURL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetURL.CheckedChanged
        Try
            If Not bUpdatingControls Then
                If optSetURL.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "URL"
                    pnlFonts.Enabled = True
                    ShowColorValue(tWebLinkFontColor)
                    ShowFontName(tWebLinkFontName)
                    ShowFontSize(tWebLinkFontSize)
                    ShowFontWeight(tWebLinkFontWeight)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the element labelled "Sources", which is backed by the tWebSource* fields.
    ''' </summary>
    Private Sub optSetFoundBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetFoundBy.CheckedChanged
        Try
            If Not bUpdatingControls Then
                If optSetFoundBy.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Sources"
                    pnlFonts.Enabled = True
                    ShowColorValue(tWebSourceFontColor)
                    ShowFontName(tWebSourceFontName)
                    ShowFontSize(tWebSourceFontSize)
                    ShowFontWeight(tWebSourceFontWeight)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the element labelled "Test With", which is backed by the tWebTest* fields.
    ''' </summary>
    Private Sub optSetTestWith_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetTestWith.CheckedChanged
        Try
            If Not bUpdatingControls Then
                If optSetTestWith.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Test With"
                    pnlFonts.Enabled = True
                    ShowColorValue(tWebTestFontColor)
                    ShowFontName(tWebTestFontName)
                    ShowFontSize(tWebTestFontSize)
                    ShowFontWeight(tWebTestFontWeight)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern for the element labelled "Test Links", which is backed by the tWebTLinks*
    ''' fields.
    ''' </summary>
    Private Sub optSetTestLinks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetTestLinks.CheckedChanged
        Try
            If Not bUpdatingControls Then
                If optSetTestLinks.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Test Links"
                    pnlFonts.Enabled = True
                    ShowColorValue(tWebTLinksFontColor)
                    ShowFontName(tWebTLinksFontName)
                    ShowFontSize(tWebTLinksFontSize)
                    ShowFontWeight(tWebTLinksFontWeight)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region "Button 'click' handlers"

    ''' <summary>
    ''' Discards edits through UndoAllChanges and leaves the form open.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Try
            UndoAllChanges()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites every tWeb* field with built-in values. Colours are six hex digits without '#',
    ''' sizes are digit strings, and weights are lowercase, which ShowFontWeight matches without
    ''' regard to case. The background gets mode "N", no texture and white.
    ''' </summary>
    Private Sub btnProgramDefaults_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProgramDefaults.Click
        Try
            ' The flag stays raised across the whole batch, including the moment optSetTitle is
            ' checked at the end.
            bUpdatingControls = True
            tWebBackMode = "N"
            tWebBackTexture = ""
            tWebBackColor = "FFFFFF"
            tWebMetaFontName = "Palatino Linotype"
            tWebMetaFontSize = "42"
            tWebMetaFontWeight = "normal"
            tWebMetaFontColor = "1589FF"
            tWebFindFontName = "Palatino Linotype"
            tWebFindFontSize = "52"
            tWebFindFontWeight = "bold"
            tWebFindFontColor = "153E7E"
            tWebHeadFontName = "Arial"
            tWebHeadFontSize = "24"
            tWebHeadFontWeight = "normal"
            tWebHeadFontColor = "15317E"
            tWebTitleFontName = "Arial"
            tWebTitleFontSize = "18"
            tWebTitleFontWeight = "normal"
            tWebTitleFontColor = "0066CC"
            tWebDescFontName = "Arial"
            tWebDescFontSize = "14"
            tWebDescFontWeight = "normal"
            tWebDescFontColor = "000000"
            tWebLinkFontName = "Arial"
            tWebLinkFontSize = "12"
            tWebLinkFontWeight = "normal"
            tWebLinkFontColor = "347C17"
            tWebSourceFontName = "Arial"
            tWebSourceFontSize = "12"
            tWebSourceFontWeight = "normal"
            tWebSourceFontColor = "717D7D"
            tWebCountFontName = "Arial"
            tWebCountFontSize = "14"
            tWebCountFontWeight = "normal"
            tWebCountFontColor = "000000"
            tWebViewFontName = "Arial"
            tWebViewFontSize = "16"
            tWebViewFontWeight = "normal"
            tWebViewFontColor = "151B8D"
            tWebOtherFontName = "Arial"
            tWebOtherFontSize = "18"
            tWebOtherFontWeight = "normal"
            tWebOtherFontColor = "000000"
            tWebPagesFontName = "Arial"
            tWebPagesFontSize = "16"
            tWebPagesFontWeight = "normal"
            tWebPagesFontColor = "151B8D"
            tWebTestFontName = "Arial"
            tWebTestFontSize = "12"
            tWebTestFontWeight = "normal"
            tWebTestFontColor = "7E2217"
            tWebTLinksFontName = "Arial"
            tWebTLinksFontSize = "12"
            tWebTLinksFontWeight = "normal"
            tWebTLinksFontColor = "7F5A58"
            ' Title's values are shown directly because optSetTitle is checked only later, while
            ' the flag is still raised, so checking it does not load them.
            ShowColorValue(tWebTitleFontColor)
            ShowFontName(tWebTitleFontName)
            ShowFontSize(tWebTitleFontSize)
            ShowFontWeight(tWebTitleFontWeight)
            ShowSample("btnReset_Click")
            ' ApplyAllSettings only calls ShowSample, so the sample is redrawn a second time here.
            ApplyAllSettings()
            optSetTitle.Checked = True
            bUpdatingControls = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Installs the edited values, has the main form reformat its results, and hides this form and
    ''' its companions. Hide, unlike Close, keeps the form instances and their fields for the next
    ''' time the form is shown.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            InstallCurrentValues()
            frmSelvaDor.ReformatResults("frmColorFont - OK", True)
            frmEditColors.Hide()
            frmSampler.Hide()
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Restoring the original values comes first, so that anything installed below is the
            ' original set.
            UndoAllChanges()
            ' When bApplied is set, the restored values are also installed and pushed to the main
            ' form. Otherwise only this form's fields and controls are reset.
            If bApplied Then
                InstallCurrentValues()
                frmSelvaDor.ReformatResults("frmColorFont - Cancel", True)
                frmSelvaDor.ApplyColorAndFontSettings()
            End If
            frmEditColors.Hide()
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub


#End Region

#Region "Get form to known state"

    ''' <summary>
    ''' Shared by Reset and Cancel. ResetToOriginalValues must run before the Show calls, because
    ''' those calls read the fields it restores. The form then shows the Title element with the flag
    ''' still raised, so checking optSetTitle does not reload the controls.
    ''' </summary>
    Private Sub UndoAllChanges()
        Try
            bUpdatingControls = True
            ResetToOriginalValues()
            ShowColorValue(tWebTitleFontColor)
            ShowFontName(tWebTitleFontName)
            ShowFontSize(tWebTitleFontSize)
            ShowFontWeight(tWebTitleFontWeight)
            ApplyAllSettings()
            ShowSample("btnReset_Click")
            optSetTitle.Checked = True
            bUpdatingControls = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists every known colour except system colours and Transparent, then appends CustomColors.
    ''' With PreserveIndex the previous position is restored, not the previous colour. When nothing
    ''' was selected, SelectedIndex -1 gives ndx -1, so the first entry is selected instead.
    ''' </summary>
    Public Sub ShowStdColors(Optional ByVal PreserveIndex As Boolean = False)
        Dim ndx As Short = 0
        Dim clr As Color
        Dim Known As KnownColor
        Dim ItmColor As ColorItem
        ' Saving the caller's flag lets a call made during a larger update leave the flag raised
        ' afterwards. It is restored after the Try block, so it is restored even when an exception
        ' has been logged.
        Dim bWasUpdating As Boolean = bUpdatingControls
        Try
            ' Refilling reselects an entry, which must not give the chosen element a colour.
            bUpdatingControls = True
            If (PreserveIndex) Then ndx = CShort(lstStdColors.SelectedIndex)
            lstStdColors.Items.Clear()
            ' Owner-draw mode leaves item painting to a DrawItem handler such as
            ' DrawStdColorItemHandler.
            lstStdColors.DrawMode = DrawMode.OwnerDrawVariable
            For Each Known In [Enum].GetValues(GetType(KnownColor))
                clr = Color.FromKnownColor(Known)
                ' System colours such as Control or WindowText follow the desktop theme rather
                ' than a fixed value, and Transparent has zero alpha. Neither can be shown as a
                ' fixed swatch.
                If (Not ((clr.IsSystemColor) Or (clr = Color.Transparent))) Then
                    ItmColor = New ColorItem(Known.ToString(), clr, False)
                    lstStdColors.Items.Add(ItmColor)
                End If
            Next
            For Each ItmColor In CustomColors
                lstStdColors.Items.Add(ItmColor)
            Next
            If PreserveIndex And ndx > -1 Then
                lstStdColors.SelectedIndex = ndx
            Else
                If lstStdColors.Items.Count > 0 Then lstStdColors.SelectedIndex = 0
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        bUpdatingControls = bWasUpdating
    End Sub

    ''' <summary>
    ''' Same fill-and-reselect pattern, built from the WebColors collection. This method does not
    ''' touch bUpdatingControls, so a caller that must suppress selection handling raises the flag
    ''' itself.
    ''' </summary>
    Public Sub ShowWebColors(Optional ByVal PreserveIndex As Boolean = False)
        Dim ndx As Short = 0
        Dim ItmColor As ColorItem
        Try
            If (PreserveIndex) Then ndx = CShort(lstWebColors.SelectedIndex)
            lstWebColors.Items.Clear()
            For Each ItmColor In WebColors
                lstWebColors.Items.Add(ItmColor)
            Next
            If PreserveIndex And ndx > -1 Then
                lstWebColors.SelectedIndex = ndx
            Else
                If lstWebColors.Items.Count > 0 Then lstWebColors.SelectedIndex = 0
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Adds each installed family that offers at least one of Regular, Bold or Underline, recording
    ''' which of the three it offers. Families that offer none are only written to debug output.
    ''' This guarantees that DrawFontItemHandler always finds a style to draw with.
    ''' </summary>
    Private Sub ShowFonts()
        Dim Family As FontFamily
        Dim ItmFonts As FontItem
        Try
            lstFonts.Items.Clear()
            lstFonts.DrawMode = DrawMode.OwnerDrawVariable
            ' Handlers are attached here, together with the owner-draw mode they serve.
            AddHandler lstFonts.DrawItem, AddressOf DrawFontItemHandler
            AddHandler lstFonts.MeasureItem, AddressOf MeasureItemHandler
            For Each Family In FontFamily.Families
                With Family
                    If .IsStyleAvailable(FontStyle.Regular) Or _
                    .IsStyleAvailable(FontStyle.Bold) Or _
                    .IsStyleAvailable(FontStyle.Underline) Then
                        ItmFonts = New FontItem(.Name, .IsStyleAvailable(FontStyle.Regular), _
                        .IsStyleAvailable(FontStyle.Bold), .IsStyleAvailable(FontStyle.Underline), -1)
                        lstFonts.Items.Add(ItmFonts)
                    Else
                        Debug.WriteLine(.Name)
                    End If
                End With
            Next
            ' If no family qualifies, selecting index 0 throws, and the Catch logs the exception.
            lstFonts.SelectedIndex = 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Paints one standard-colour entry: an 18-pixel swatch inset 2 pixels with a black outline,
    ''' and the colour's name 24 pixels from the left in 10-point sans serif.
    ''' </summary>
    Private Sub DrawStdColorItemHandler(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DrawItemEventArgs)
        ' This local named Color hides the Color type inside this method, which is why the pens
        ' and brushes below spell out Drawing.Color.
        Dim Color As ColorItem
        Try
            Color = CType(lstStdColors.Items(e.Index), ColorItem)
            e.DrawBackground()
            e.DrawFocusRectangle()
            ' The Using block disposes the brushes, pen and font after each paint, so repeated
            ' redraws do not build up GDI handles.
            Using SwatchBrush As New SolidBrush(Color.Value), OutlinePen As New Pen(Drawing.Color.Black), _
                NameFont As New Drawing.Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular), _
                NameBrush As New SolidBrush(Drawing.Color.Black)
                e.Graphics.FillRectangle(SwatchBrush, _
                    e.Bounds.X + 2, e.Bounds.Y + 2, 18, 18)
                e.Graphics.DrawRectangle(OutlinePen, _
                    e.Bounds.X + 2, e.Bounds.Y + 2, 18, 18)
                e.Graphics.DrawString(Color.Name, NameFont, NameBrush, e.Bounds.X + 24, e.Bounds.Y + 4)
            End Using
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Same layout as the standard-colour entry, but the swatch uses an opaque copy of the item's
    ''' colour.
    ''' </summary>
    Private Sub DrawWebColorItemHandler(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Dim Color As ColorItem
        Dim Value As String
        Dim WebColor As Drawing.Color
        Try
            Color = CType(lstWebColors.Items(e.Index), ColorItem)
            ' The colour's 24-bit RGB, any alpha digits dropped, gets "FF" in front so the swatch
            ' draws opaque. For example, ToArgb &H0000FF00 gives Hex "FF00", which is padded to
            ' "00FF00" and then becomes "FF00FF00", opaque green; &HFF0000FF gives "0000FF".
            Value = Strings.Right(Hex(Color.Value.ToArgb), 6)
            While Len(Value) < 6 : Value = "0" & Value : End While
            Value = "FF" & Value
            ' Parsing an eight-digit hex value beginning with FF yields a negative Int32, which is
            ' the form FromArgb expects. For example, "FF00FF00" parses to -16711936, opaque
            ' green.
            WebColor = Drawing.Color.FromArgb(Int32.Parse(Value, Globalization.NumberStyles.HexNumber))
            e.DrawBackground()
            e.DrawFocusRectangle()
            Using SwatchBrush As New SolidBrush(WebColor), OutlinePen As New Pen(Drawing.Color.Black), _
                NameFont As New Drawing.Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular), _
                NameBrush As New SolidBrush(Drawing.Color.Black)
                e.Graphics.FillRectangle(SwatchBrush, _
                    e.Bounds.X + 2, e.Bounds.Y + 2, 18, 18)
                e.Graphics.DrawRectangle(OutlinePen, _
                    e.Bounds.X + 2, e.Bounds.Y + 2, 18, 18)
                e.Graphics.DrawString(Color.Name, NameFont, NameBrush, e.Bounds.X + 24, e.Bounds.Y + 4)
            End Using
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Draws each family name in its own face at 12 points, using the first style the family offers
    ''' in the order Regular, Bold, Underline. ShowFonts admits only families with at least one of
    ''' these, so one branch always runs.
    ''' </summary>
    Private Sub DrawFontItemHandler(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DrawItemEventArgs)
        Dim Font As FontItem
        Try
            Font = CType(lstFonts.Items(e.Index), FontItem)
            e.DrawBackground()
            e.DrawFocusRectangle()
            If Font.Regular Then
                Using NameFont As New Drawing.Font(Font.Name, 12, FontStyle.Regular), NameBrush As New SolidBrush(Drawing.Color.Black)
                    e.Graphics.DrawString(Font.Name, NameFont, NameBrush, e.Bounds.X, e.Bounds.Y + 3)
                End Using
            ElseIf Font.Bold Then
                Using NameFont As New Drawing.Font(Font.Name, 12, FontStyle.Bold), NameBrush As New SolidBrush(Drawing.Color.Black)
                    e.Graphics.DrawString(Font.Name, NameFont, NameBrush, e.Bounds.X, e.Bounds.Y + 3)
                End Using
            ElseIf Font.Underline Then
                Using NameFont As New Drawing.Font(Font.Name, 12, FontStyle.Underline), NameBrush As New SolidBrush(Drawing.Color.Black)
                    e.Graphics.DrawString(Font.Name, NameFont, NameBrush, e.Bounds.X, e.Bounds.Y + 3)
                End Using
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Gives every font entry a fixed height of 23 pixels, which leaves room for 12-point text
    ''' drawn 3 pixels down from the top.
    ''' </summary>
    Private Sub MeasureItemHandler(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MeasureItemEventArgs)
        Try
            e.ItemHeight = 23
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the stored colour in both colour lists and switches the visible list when the colour
    ''' is found in only one of them. If it is found in both or neither, the current list choice
    ''' stays. A Nothing value leaves every control as it was, and "#000000" is handled like
    ''' "000000".
    ''' </summary>
    Private Sub ShowColorValue(ByVal ColorHex As String)
        Dim fStdFound As Boolean
        Dim fWebFound As Boolean
        Dim clr As Color
        Dim iColorValue As Integer
        Try
            If Not ColorHex Is Nothing Then
                ColorHex = ColorHex.Replace("#", "")
                ' Matching below compares the full ARGB value, alpha included. A six-digit string
                ' is read as opaque, so "1589FF" becomes &HFF1589FF, as the listed colours are.
                iColorValue = IntValue(ColorHex)
                clr = Color.FromArgb(iColorValue)
                ' Both lists are searched, so each list's selection follows the element even while
                ' that list is hidden.
                fStdFound = ShowColorValue(lstStdColors, clr)
                fWebFound = ShowColorValue(lstWebColors, clr)
                If fStdFound And Not fWebFound Then
                    If Not optStandardColors.Checked Then optStandardColors.Checked = True
                ElseIf fWebFound And Not fStdFound Then
                    If Not optWebColors.Checked Then optWebColors.Checked = True
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' A linear scan selects the first entry whose full ARGB value equals the target and returns
    ''' True. For example, a colour read from "FFFFFF" as &amp;HFFFFFFFF matches the known White.
    ''' When nothing matches, the method returns False and leaves the selection unchanged.
    ''' </summary>
    Private Function ShowColorValue(ByRef lst As ListBox, ByVal ColorValue As Color) As Boolean
        Dim ndx As Short
        Dim ItmColor As ColorItem
        Try
            For ndx = 0 To CShort(lst.Items.Count - 1)
                ItmColor = CType(lst.Items(ndx), ColorItem)
                If ItmColor.Value.ToArgb = ColorValue.ToArgb Then
                    lst.SelectedIndex = ndx
                    Return True
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Compares each entry's ToString exactly, so case matters. ApplyFontName stores that same
    ''' ToString text, so a saved name finds its entry again. An unknown name leaves the current
    ''' selection.
    ''' </summary>
    Private Sub ShowFontName(ByVal FontName As String)
        Dim ndx As Short
        Try
            For ndx = 0 To CShort(lstFonts.Items.Count - 1)
                If lstFonts.Items(ndx).ToString() = FontName Then
                    lstFonts.SelectedIndex = ndx
                    Exit For
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the first size item equal to the stored text, for example "14". A size with no item,
    ''' such as "13", leaves the selection unchanged.
    ''' </summary>
    Private Sub ShowFontSize(ByVal FontSize As String)
        Dim ndx As Short
        Try
            For ndx = 0 To CShort(cboFontSize.Items.Count - 1)
                If cboFontSize.Items(ndx) = FontSize Then
                    cboFontSize.SelectedIndex = ndx
                    Exit For
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub ShowFontWeight(ByVal FontWeight As String)
        Dim ndx As Short
        Try
            For ndx = 0 To CShort(cboFontWeight.Items.Count - 1)
                ' Weights match an item's text in any case, so a stored "bold" shows as "Bold". Any
                ' other value leaves the selection unchanged.
                If StrComp(cboFontWeight.Items(ndx).ToString(), FontWeight, CompareMethod.Text) = 0 Then
                    cboFontWeight.SelectedIndex = ndx
                    Exit For
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The fields already hold every value, so applying them comes down to redrawing the sample.
    ''' </summary>
    Private Sub ApplyAllSettings()
        Try
            ShowSample("ApplyAllSettings")
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the selected colour, converted by Globals.WebBackgroundColor, in the field of
    ''' whichever element button is checked. The first checked button in this chain wins, and
    ''' Background goes to tWebBackColor. Nothing here writes the Meta or Find colours, and an empty
    ''' selection changes nothing.
    ''' </summary>
    Private Sub ApplyColorSettings(ByVal lstSender As ListBox)
        Dim color As ColorItem
        Dim value As String
        Try
            color = CType(lstSender.SelectedItem, ColorItem)
            If Not color Is Nothing Then
                value = Globals.WebBackgroundColor(color.Value)
                If (optSetTitle.Checked) Then
                    tWebTitleFontColor = value
                ElseIf (optSetDescription.Checked) Then
                    tWebDescFontColor = value
                ElseIf (optSetURL.Checked) Then
                    tWebLinkFontColor = value
                ElseIf (optSetTestWith.Checked) Then
                    tWebTestFontColor = value
                ElseIf (optSetTestLinks.Checked) Then
                    tWebTLinksFontColor = value
                ElseIf (optSetFoundBy.Checked) Then
                    tWebSourceFontColor = value
                ElseIf (optSetPageTitle.Checked) Then
                    tWebHeadFontColor = value
                ElseIf (optSetResultCount.Checked) Then
                    tWebCountFontColor = value
                ElseIf (optSetViewLinks.Checked) Then
                    tWebViewFontColor = value
                ElseIf (optSetOtherResults.Checked) Then
                    tWebOtherFontColor = value
                ElseIf (optSetOtherLinks.Checked) Then
                    tWebPagesFontColor = value
                ElseIf (optSetBackground.Checked) Then
                    tWebBackColor = value
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same element dispatch for the font name. It has no Background branch, because the
    ''' background has no font fields. The stored text is the entry's ToString, the same text
    ''' ShowFontName compares against.
    ''' </summary>
    Private Sub ApplyFontName()
        Dim font As FontItem
        Dim FontStyle As FontStyle = FontStyle.Regular
        Try
            font = CType(lstFonts.SelectedItem, FontItem)
            If Not font Is Nothing Then
                If optSetTitle.Checked Then
                    tWebTitleFontName = lstFonts.SelectedItem.ToString()
                ElseIf optSetDescription.Checked Then
                    tWebDescFontName = lstFonts.SelectedItem.ToString()
                ElseIf optSetURL.Checked Then
                    tWebLinkFontName = lstFonts.SelectedItem.ToString()
                ElseIf optSetTestWith.Checked Then
                    tWebTestFontName = lstFonts.SelectedItem.ToString()
                ElseIf optSetTestLinks.Checked Then
                    tWebTLinksFontName = lstFonts.SelectedItem.ToString()
                ElseIf optSetFoundBy.Checked Then
                    tWebSourceFontName = lstFonts.SelectedItem.ToString()
                ElseIf optSetPageTitle.Checked Then
                    tWebHeadFontName = lstFonts.SelectedItem.ToString()
                ElseIf optSetResultCount.Checked Then
                    tWebCountFontName = lstFonts.SelectedItem.ToString()
                ElseIf optSetViewLinks.Checked Then
                    tWebViewFontName = lstFonts.SelectedItem.ToString()
                ElseIf optSetOtherResults.Checked Then
                    tWebOtherFontName = lstFonts.SelectedItem.ToString()
                ElseIf optSetOtherLinks.Checked Then
                    tWebPagesFontName = lstFonts.SelectedItem.ToString()
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

End Class
