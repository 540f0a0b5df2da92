''' <summary>
''' The form holds three sets of values: the program-wide settings without a prefix, the working
''' values prefixed t that drive the preview, and the originals prefixed o used by Reset and Cancel.
''' Edits touch only the t values until Apply or OK installs them.
''' </summary>
Public Class frmColorFont
    ' Font/Color choices
    '
    ' 1. Title: ResultTitle (Title of a search result)
    ' 2. Description (Descripion of a search result)
    ' 3. URL (URL of a search result)
    ' 4. Found By (sources of search result)
    ' 5. SearchLabel (Labels next to dropdowns)
    ' 6. Group Colors (The backcolor and forecolor of each searchgroup name)
    ' 7. Group font (the font used to display search group names)
    ' 8. SearchCBO (The combo boxes with the choice of search site groups)
    '
    ' Note: Colors should be from a standardized palette, probably the simple CSS 3 palette.
    '
    ' Fonts are derived from the font class. They are more complicated than colors. They are
    ' Named typefaces, optional as styles (Bold, underlined, etc) and in sizes in Points.
    ' The size selection probably won't need more than a dozen sizes. Styles can be stored as
    ' A combination of booleans or as an enumerated type. The typeface is a string.
    '
    '                       ------------------------------
    '
    ' The Theme Files
    ' This form talks to theme files, which are XML files on the local PC. These theme files are connections between
    ' the colors or fonts selected on this front end and the searchresults displayed in the main portion of the program
    ' when the results are displayed.
    '
    ' The structure of the theme file is:
    ' <SelvaDorTheme>
    '   <Font>
    '     <Element Name="Title">  --- ("Title", "Description", "URL", "Source", "Labels", "Group", "SearchCbo")
    '       <Name>Microsoft Sans Serif</Name>
    '       <Size>8</Size>
    '       <Bold>True</Bold>
    '       <Underline>False</Underline>
    '       <Text>SelvaDor</Text> --- This tag has the word used as an example of a result item, but not currently used
    '     </Element>  --- There's one element for each result type, and one for each set of group panel objects.
    '   </Font>    -- Only one font tag, may include as many elements as necessary
    '   <Color>
    '     <Element Name="Title">   --- ("Title", "Description", "URL", "Source," "Labels", "Group", "SearchCbo")
    '       <Fore>#FF0000</Fore>   --- (Color tags are six-digit Hex literals. These numbers are the Alpha, Red, Green, and Blue components of the color)
    '       <Back>#FFFFFF</Back>
    '     </Element>   --- One tag per result type, and one for each set of Groups panel objects.
    '   </Color>    --- One tag per application.
    ' </SelvaDorTheme>
    ' Most of the code in this section of the form is dedicated to the transfer of data from everything found in the theme file to the
    ' theme selction form and vice versa. Note that Colors and Fonts are contained within this one form, and that both color and font
    ' panes must be activated to edit a theme file.
    '
    ' If, on the theme file, the Group Colors or fonts have an identifier prefix with an underscore, the name applies only
    ' to a given site group, and that site group is represented by the third character of the prefix.
    '
    ' 1. The colors of each different type of data found in a search result
    ' 2. The font used for each different type of data found in a search result
    ' 3. The color internally of each search group on the search tab as both fore and back colors
    ' 4. The Font used within each search group on the search tab.
    ' 5. The size of the Search Combo Box - a font, no color
    ' 6. The label next to each combo box - a font and color for the opposite of printing the results.
    '
    ' Begin Theme-Specific Values
    Dim tTitleFont As Font                           ' Result title font and color
    Dim tDescFont As Font                            ' Result description text font and color
    Dim tURLFont As Font                             ' Result linked URL
    Dim tSourceFont As Font                          ' Showing which site groups found the result
    Dim tGroupHeadFont As Font                       ' Font for the site group headline (not the site)
    Dim tGroupTreeFont As Font                       ' Font for the names of site groups and sites (not dropdown)
    Dim tSearchLabelFont As Font                     ' Font for the designator labels on the controls
    Dim tSearchCboFont As Font                       ' Font for the search dropdown combo box on the controls
    '
    Dim tTitleColor As Color                         ' Result title font and color
    Dim tDescColor As Color                          ' Result description text font and color
    Dim tURLColor As Color                           ' Result linked URL
    Dim tSourceColor As Color                        ' Showing which site groups found the result
    Dim tBackgroundColor As Color                    ' Backcolor for all search results
    Dim tGroupHeadFore As Color                      ' Foreground (text) color for group caption (not name)
    Dim tGroupHeadBack As Color                      ' Backgound color for group caption (not name)
    Dim tGroupTreeFore As Color                      ' Foreground (text) color for group name and contained sites
    Dim tGroupTreeBack As Color                      ' Backgound color for group name and contained sites
    Dim tSearchLabel As Color                        ' Color of the designator label next to a control
    Dim tSearchPanel As Color                        ' Backcolor of the control panel on the tabs
    Dim tSearchCboFore As Color                      ' Foreground color of the search dropdown font
    Dim tSearchCboBack As Color                      ' Background color of the search box
    ' End Theme-Specific Values
    '
    ' We will also keep a copy of the original values as well as a set currently being used, in case
    ' of cancel or reset.
    ' Begin Theme-Specific Original Values
    Dim oTitleFont As Font                           ' Result title font and color
    Dim oDescFont As Font                            ' Result description text font and color
    Dim oURLFont As Font                             ' Result linked URL
    Dim oSourceFont As Font                          ' Showing which site groups found the result
    Dim oTitleColor As Color                         ' Result title font and color
    Dim oDescColor As Color                          ' Result description text font and color
    Dim oURLColor As Color                           ' Result linked URL
    Dim oSourceColor As Color                        ' Showing which site groups found the result
    Dim oBackgroundColor As Color                    ' Backcolor for all search results
    Dim oGroupHeadFont As Font                       ' Font for the site group headline (not the site)
    Dim oGroupTreeFont As Font                       ' Font for the names of site groups and sites (not dropdown)
    Dim oSearchLabelFont As Font                     ' Font for the designator labels on the controls
    Dim oSearchCboFont As Font                       ' Font for the search dropdown combo box on the controls
    Dim oGroupHeadFore As Color                      ' Foreground and back color for group caption (not name)
    Dim oGroupHeadBack As Color                      ' Backgound color for group caption (not name)
    Dim oGroupTreeFore As Color                      ' Foreground and back color for group name and contained sites
    Dim oGroupTreeBack As Color                      ' Backgound color for group name and contained sites
    Dim oSearchLabel As Color                        ' Color of the designator label next to a control
    Dim oSearchPanel As Color                        ' Backcolor of the control panel on the tabs
    Dim oSearchCboFore As Color                      ' Foreground color of the search dropdown font
    Dim oSearchCboBack As Color                      ' Background color of the search box
    '
    ' End Theme-Specific Original Values
    '
    Dim g As Graphics                                ' Not theme-specific, but needed to fit string      
    '
    ' FORM MAINTENANCE GLOBALS
    Dim bUpdatingControls As Boolean                 ' A switch to bypass event control when program is resetting controls
    Dim bInitialized As Boolean = False              ' This will assure that we only create one set of objects
    Dim bApplied As Boolean                          ' Apply has been clicked, so undo if cancel is clicked
    ' Theme File Name
    Dim CurrentTheme As String                        ' Theme Name
    '
    Public Sub Init()
        ' This is not a conventional init sub - it is called by the Program View menu
        Try
            ' Initialize Form - This is called whenever the form is showed, so its purpose is to
            ' set all of the controls on the form to the current status of the color and font settings.
            bUpdatingControls = True
            '
            If Not bInitialized Then
                ' Load the WebColors
                If WebColors.Count = 0 Then LoadColors(WebColors, "WebColors.xml", False)
                AddHandler lstStdColors.DrawItem, AddressOf DrawStdColorItemHandler
                AddHandler lstStdColors.MeasureItem, AddressOf MeasureItemHandler
                AddHandler lstWebColors.DrawItem, AddressOf DrawWebColorItemHandler
                AddHandler lstWebColors.MeasureItem, AddressOf MeasureItemHandler
                ' Default to no selecting group
                cboSearchFor.SelectedIndex = 0
                ' You can create the graphics object at any time, so create it here
                If g Is Nothing Then g = rtfResults.CreateGraphics
            End If
            ' Clear Applied Flag
            bApplied = False
            ' Get the current values
            GetCurrentValues()
            ' Keep the original values
            GetOriginalValues()
            ' Update contents of search group treeview
            CloneTreeview()
            '
            If cboFontSize.SelectedIndex = -1 Then cboFontSize.SelectedIndex = 0
            ' Update the displayed colors and fonts
            ShowColorValue(tTitleColor)
            ShowSample("Init")
            ' Apply all settings
            ApplyAllSettings()
            ' This is set only after a full first pass, so a failure before this point repeats the
            ' first-time setup on the next call.
            bInitialized = True
            bUpdatingControls = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub CloneTreeview()
        ' Each time that we load the form, re-copy the searchgroups list from the main program form
        Try
            ' Cloned nodes are used so that recoloring and refonting this tree never touches the
            ' main form's tree. Only top-level expansion is replayed.
            tvwSidelist.Nodes.Clear()
            Dim nd As TreeNode
            For Each nd In frmSelvaDor.tvwSidelist.Nodes
                tvwSidelist.Nodes.Add(nd.Clone)
                If nd.IsExpanded Then tvwSidelist.Nodes(tvwSidelist.Nodes.Count - 1).Expand()
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub frmColorFont_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            bUpdatingControls = True
            ' The lists are filled here and not in Init. bUpdatingControls suppresses the
            ' selection events that filling and selecting would raise.
            ShowStdColors()
            ShowWebColors()
            ShowFonts()
            ShowColorValue(tTitleColor)
            ShowFontValues(tTitleFont)
            bUpdatingControls = False
            dlgOpenTheme.InitialDirectory = sThemesPath
            dlgSaveTheme.InitialDirectory = sThemesPath
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub frmColorFont_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' These offsets keep the designer layout at any height. At the designed outer height
            ' of 746 they give pnlGroups 569, color and font panels 331, lists 264, a bottom strip
            ' at 292 and pnlElements at 602. At the minimum height of 546 the lists shrink to 64.
            pnlGroups.Height = Me.Height - 177
            pnlColors.Height = Me.Height - 415
            lstStdColors.Height = pnlColors.Height - 67
            lstWebColors.Height = pnlColors.Height - 67
            pnlColorSets.Top = pnlColors.Height - 39
            pnlFonts.Height = Me.Height - 415
            lstFonts.Height = pnlFonts.Height - 67
            pnlFontStyles.Top = pnlFonts.Height - 39
            pnlElements.Top = Me.Height - 144
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Private Sub tsmNewTheme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmNewTheme.Click
        ' The user has opted not to open an existing theme file, so use all defaults.
        Try
            ' Only the file name is cleared. The working values stay, and the next Save asks for a
            ' name.
            CurrentTheme = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmOpenTheme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenTheme.Click
        Try
            If Not dlgOpenTheme.ShowDialog = Windows.Forms.DialogResult.OK Then Exit Sub
            CurrentTheme = dlgOpenTheme.FileName
            LoadTheme(CurrentTheme, tTitleFont, tDescFont, tURLFont, tSourceFont, tGroupHeadFont, tGroupTreeFont, tSearchLabelFont, tSearchCboFont, _
            tTitleColor, tDescColor, tURLColor, tSourceColor, tBackgroundColor, tGroupHeadFore, tGroupHeadBack, tGroupTreeFore, tGroupTreeBack, _
            tSearchLabel, tSearchPanel, tSearchCboFore, tSearchCboBack)
            ApplyAllSettings()
            ' The flag is clear here, so the Group Header Fore handler shows that element's color
            ' and font.
            optSetGroupHeadFore.Checked = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmSaveTheme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveTheme.Click
        ' With no current file, Save behaves like Save As.
        If Not CurrentTheme = Nothing Then
            SaveCurrentTheme()
        Else
            If dlgSaveTheme.ShowDialog = Windows.Forms.DialogResult.OK Then
                CurrentTheme = dlgSaveTheme.FileName
                SaveCurrentTheme()
            End If
        End If
    End Sub

    Private Sub tsmSaveThemeAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveThemeAs.Click
        Try
            If Not dlgSaveTheme.ShowDialog = Windows.Forms.DialogResult.OK Then Exit Sub
            CurrentTheme = dlgSaveTheme.FileName
            SaveCurrentTheme()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub SaveCurrentTheme()
        Try
            SaveTheme(CurrentTheme, tTitleFont, tDescFont, tURLFont, tSourceFont, tGroupHeadFont, tGroupTreeFont, tSearchLabelFont, tSearchCboFont, _
             tTitleColor, tDescColor, tURLColor, tSourceColor, tBackgroundColor, tGroupHeadFore, tGroupHeadBack, tGroupTreeFore, tGroupTreeBack, _
             tSearchLabel, tSearchPanel, tSearchCboFore, tSearchCboBack)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Private Sub lstColors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles lstStdColors.SelectedIndexChanged, lstWebColors.SelectedIndexChanged
        ' Begin by retrieving the control that sent the event call.
        Dim lst As ListBox = CType(sender, ListBox)
        Try
            If Not bUpdatingControls Then
                ' The list that raised the event supplies the color, so either visible list works
                ' the same way.
                ApplyColorSettings(lst)
                ShowSample("lstColors_SelectedIndexChanged")
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub optStandardColors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optStandardColors.CheckedChanged
        Try
            If Not optStandardColors.Checked Then Exit Sub
            ' Both color lists occupy the same bounds, so z-order alone decides which one is
            ' visible.
            lstStdColors.BringToFront()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optWebColors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optWebColors.CheckedChanged
        Try
            If Not optWebColors.Checked Then Exit Sub
            lstWebColors.BringToFront()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub btnCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustom.Click
        Try
            ' This is the default instance, so repeated clicks reuse one editor window. Matching
            ' TopMost keeps it from opening behind this form.
            Dim frmEdit As frmEditColors = frmEditColors
            If optStandardColors.Checked Then
                ' The item passed is the selection in whichever list is visible, which may be
                ' none.
                frmEdit.Init(CType(lstStdColors.SelectedItem, ColorItem))
            Else
                frmEdit.Init(CType(lstWebColors.SelectedItem, ColorItem))
            End If
            frmEdit.TopMost = Me.TopMost
            frmEdit.Show()
            frmEdit = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub FontSettingChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles chkBold.CheckedChanged, chkUnderline.CheckedChanged, cboFontSize.SelectedIndexChanged, lstFonts.SelectedIndexChanged
        Try
            If Not bUpdatingControls Then
                ' Any one of the four controls rebuilds the whole font from the current state of
                ' all of them.
                ApplyFontSettings()
                ShowSample("FontSettingChanged")
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub rtfResults_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles rtfResults.MouseUp
        ' Move the rest of the program to the character position where the mouse up click occurred.
        ' Get the current color of that character, and then use it to set the color buttons.
        ' This won't work if different areas of the same color are distributed at random through the text
        ' Also, there is a problem in that if the user is clicking in the line between search results, the
        ' text color of the previous result reads as the back color of the next search result, and so
        ' attempts to change the back color of the next result will fail. Might change the rulers an even color
        ' for each result so we have something to click on from that point of view.
        Try
            With rtfResults
                ' The character nearest the click point is used. A click past the end of a line
                ' maps to a character on that line.
                Dim intSP As Integer = .GetCharIndexFromPosition(New Point(e.X, e.Y))
                Dim ClickColor As Color = ColorAtChar(intSP)
                ' Use the color to figure out what this portion of the screen belongs to.
                If ClickColor.ToArgb = tTitleColor.ToArgb Then
                    optSetTitle.Checked = True
                ElseIf ClickColor.ToArgb = tDescColor.ToArgb Then
                    optSetDescription.Checked = True
                ElseIf ClickColor.ToArgb = tURLColor.ToArgb Then
                    optSetURL.Checked = True
                ElseIf ClickColor.ToArgb = tSourceColor.ToArgb Then
                    optSetFoundBy.Checked = True
                Else
                    optSetTextBack.Checked = True
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetTitle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetTitle.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetTitle.Checked Then
                    ' The flag also makes every other optSet handler do nothing while these values
                    ' load. So a caller that checks an option while the flag is already set must
                    ' show that element's color and font itself.
                    bUpdatingControls = True
                    ElementName.Text = "Title"
                    pnlFonts.Enabled = True
                    ShowColorValue(tTitleColor)
                    ShowFontValues(tTitleFont)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetDescription_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optSetDescription.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetDescription.Checked Then
                    ' Raising the flag before moving the lists and font controls matters.
                    ' Otherwise each SelectedIndexChanged and CheckedChanged fired by
                    ' ShowColorValue and ShowFontValues would reach ApplyColorSettings or
                    ' ApplyFontSettings. That would rebuild this element's font from half-updated
                    ' controls, such as the new family with the old size. The same pattern is used
                    ' in every optSet handler.
                    bUpdatingControls = True
                    ElementName.Text = "Description"
                    pnlFonts.Enabled = True
                    ShowColorValue(tDescColor)
                    ShowFontValues(tDescFont)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetURL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetURL.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetURL.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "URL"
                    pnlFonts.Enabled = True
                    ShowColorValue(tURLColor)
                    ShowFontValues(tURLFont)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetFoundBy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optSetFoundBy.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetFoundBy.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Sources"
                    pnlFonts.Enabled = True
                    ShowColorValue(tSourceColor)
                    ShowFontValues(tSourceFont)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetTextBack_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optSetTextBack.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetTextBack.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Background"
                    ' Background has no font, so the font panel is disabled and ShowFontValues is
                    ' not called. The font controls keep showing the previous element's values.
                    pnlFonts.Enabled = False
                    ShowColorValue(tBackgroundColor)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub lblSidelistHeader_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lblSidelistHeader.MouseClick
        Try
            optSetGroupHeadFore.Checked = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetGroupHeadFore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optSetGroupHeadFore.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetGroupHeadFore.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Header Fore"
                    pnlFonts.Enabled = True
                    ShowColorValue(tGroupHeadFore)
                    ShowFontValues(tGroupHeadFont)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetGroupHeadBack_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optSetGroupHeadBack.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetGroupHeadBack.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Header Back"
                    pnlFonts.Enabled = True
                    ShowColorValue(tGroupHeadBack)
                    ShowFontValues(tGroupHeadFont)
                    ' The header back color is edited alongside the header font, so the font
                    ' controls stay enabled.
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub tvwSidelist_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles tvwSidelist.MouseUp
        Try
            optSetGroupTreeFore.Checked = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetGroupTreeFore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optSetGroupTreeFore.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetGroupTreeFore.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "List Fore"
                    pnlFonts.Enabled = True
                    ShowColorValue(tGroupTreeFore)
                    ShowFontValues(tGroupTreeFont)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetGroupTreeBack_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optSetGroupTreeBack.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetGroupTreeBack.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "List Back"
                    pnlFonts.Enabled = True
                    ShowColorValue(tGroupTreeBack)
                    ShowFontValues(tGroupTreeFont)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub lblLabels_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lblLabels.MouseUp
        Try
            optSetPanelFore.Checked = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetPanelFore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optSetPanelFore.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetPanelFore.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Panel Fore"
                    pnlFonts.Enabled = True
                    ShowColorValue(tSearchLabel)
                    ShowFontValues(tSearchLabelFont)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub pnlSearch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles pnlSearch.MouseUp
        Try
            optSetPanelBack.Checked = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetPanelBack_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optSetPanelBack.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetPanelBack.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Panel Back"
                    pnlFonts.Enabled = True
                    ShowColorValue(tSearchPanel)
                    ' Panel Back shares the search label font with Panel Fore, because the panel
                    ' itself has no text.
                    ShowFontValues(tSearchLabelFont)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub cboSearchFor_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles cboSearchFor.MouseUp
        Try
            optSetCboFore.Checked = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetCboFore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optSetCboFore.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetCboFore.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Combo Fore"
                    pnlFonts.Enabled = True
                    ShowColorValue(tSearchCboFore)
                    ShowFontValues(tSearchCboFont)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub optSetCboBack_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles optSetCboBack.CheckedChanged
        ' Change New font sample according to the selected button
        Try
            If Not bUpdatingControls Then
                If optSetCboBack.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Combo Back"
                    pnlFonts.Enabled = True
                    ShowColorValue(tSearchCboBack)
                    ShowFontValues(tSearchCboFont)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        ' Replace the original values with those selected in the controls and display in the results window
        Try
            ' Working values become the program-wide values first, because the main window reads
            ' those globals.
            InstallCurrentValues()
            ' Apply the fonts and colors to the main window - the values sent in will be sufficient
            ' to collect values for search group names, dropdown, labels, and results window, but
            ' not the names and dropdown, etc selected for each individual search group in the sidelist.
            frmSelvaDor.ApplyColorAndFontSettings()
            frmSelvaDor.ReformatResults("frmColorFont - Apply", True)
            ' The main window now shows values that were never confirmed, so Cancel must put the
            ' originals back there too.
            bApplied = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        ' Reset buttons return to previous value
        Try
            UndoAllChanges()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnProgramDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProgramDefaults.Click
        ' Reset local values to the program defaults
        Try
            bUpdatingControls = True
            tTitleFont = New Font("Tahoma", 11, FontStyle.Underline)
            tDescFont = New Font("Tahoma", 9)
            tURLFont = New Font("Tahoma", 8)
            tSourceFont = New Font("Tahoma", 8)
            tGroupHeadFont = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            tGroupTreeFont = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
            tSearchLabelFont = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
            tSearchCboFont = New Font("Microsoft Sans Serif", 8, FontStyle.Regular)
            '
            tTitleColor = Color.Blue                           ' Result title font and color
            tDescColor = Color.Black                           ' Result description text font and color
            tURLColor = Color.Green                 ' Result linked URL
            tSourceColor = Color.Gray               ' Showing which site groups found the result
            tBackgroundColor = Color.White    ' Backcolor for all search results

            tGroupHeadFore = Color.White              ' Foreground (text) color for group caption (not name)
            tGroupHeadBack = Color.FromArgb(66, 86, 138)      ' Backgound color for group caption (not name)
            tGroupTreeFore = Color.Black            ' Foreground (text) color for group name and contained sites
            tGroupTreeBack = Color.WhiteSmoke          ' Backgound color for group name and contained sites
            tSearchLabel = Color.Black                        ' Color of the designator label next to a control
            tSearchPanel = Color.WhiteSmoke         ' Backcolor of the control panel on the tabs
            tSearchCboFore = Color.Black           ' Foreground color of the search dropdown font
            tSearchCboBack = Color.White       ' Background color of the search box
            ' End Theme-Specific Values
            ' Update the sample text
            ShowSample("btnReset_Click")
            ApplyAllSettings()
            ' This runs with the flag still set, so the Title option's handler does not refresh
            ' the color and font controls here.
            optSetTitle.Checked = True
            bUpdatingControls = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' OK applies the fonts and colors to the main window - the values sent in will be sufficient
        ' to collect values for search group names, dropdown, labels, and results window, but
        ' not the names and dropdown, etc selected for each individual search group in the sidelist.
        Try
            InstallCurrentValues()
            frmSelvaDor.ReformatResults("frmColorFont - OK", True)
            frmSelvaDor.ApplyColorAndFontSettings()
            ' Unload the frmEditColors form because it could still be displaying
            ' after the frmColorFont form has been closed.
            frmEditColors.Hide()
            ' Sampler as well
            frmSampler.Hide()
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Working values return to the originals. Those are installed and redrawn only if
            ' Apply changed the main window.
            UndoAllChanges()
            If bApplied Then
                InstallCurrentValues()
                frmSelvaDor.ReformatResults("frmColorFont - Cancel", True)
                frmSelvaDor.ApplyColorAndFontSettings()
            End If
            ' Unload the frmEditColors form because it could still be displaying
            ' after the frmColorFont form has been closed.
            frmEditColors.Hide()
            Me.Hide()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub UndoAllChanges()
        Try
            bUpdatingControls = True
            ResetToOriginalValues()
            ShowColorValue(tTitleColor)
            ShowFontValues(tTitleFont)
            ApplyAllSettings()
            ShowSample("btnReset_Click")
            ' The flag is still set here, so the optSetTitle handler does nothing. That is why the
            ' Title color and font are shown directly just above.
            optSetTitle.Checked = True
            bUpdatingControls = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Public Sub ShowStdColors(Optional ByVal PreserveIndex As Boolean = False)
        Dim bWasUpdating As Boolean = bUpdatingControls
        Try
            ' Refilling reselects an entry, which must not give the chosen element a colour.
            bUpdatingControls = True
            Dim Idx As Int16 = 0
            If PreserveIndex Then Idx = lstStdColors.SelectedIndex
            Dim ci As ColorItem
            lstStdColors.Items.Clear()
            lstStdColors.DrawMode = DrawMode.OwnerDrawVariable
            Dim knowncol As Color   ' Temp internal for each of the known Colors
            Dim knowncolEnum As KnownColor
            For Each knowncolEnum In System.Enum.GetValues(GetType(KnownColor))
                knowncol = Color.FromKnownColor(knowncolEnum)    ' May contain system colors that aren't useful
                ' We only want solid standard colors that the user can display.
                If Not (knowncol.IsSystemColor Or knowncol = Color.Transparent) Then
                    ci = New ColorItem(knowncolEnum.ToString, knowncol, False)
                    lstStdColors.Items.Add(ci)
                End If
            Next
            ' Custom colors are appended after the known colors, so their indexes always follow
            ' the built-in ones.
            For Each ci In CustomColors
                lstStdColors.Items.Add(ci)
            Next
            ' Display the selected color's value
            If PreserveIndex And Idx > -1 Then
                If lstStdColors.Items.Count > Idx Then lstStdColors.SelectedIndex = Idx
            Else
                If lstStdColors.Items.Count > 0 Then lstStdColors.SelectedIndex = 0
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        bUpdatingControls = bWasUpdating
    End Sub
    '
    Public Sub ShowWebColors(Optional ByVal PreserveIndex As Boolean = False)
        Try
            Dim Idx As Int16 = 0
            If PreserveIndex Then Idx = lstWebColors.SelectedIndex
            Dim ci As ColorItem
            lstWebColors.Items.Clear()
            For Each ci In WebColors
                lstWebColors.Items.Add(ci)
            Next
            ' Display the selected color's value
            If PreserveIndex And Idx > -1 Then
                ' As with the standard list, a preserved index past the new end leaves the list
                ' with no selection.
                If lstWebColors.Items.Count > Idx Then lstWebColors.SelectedIndex = Idx
            Else
                If lstWebColors.Items.Count > 0 Then lstWebColors.SelectedIndex = 0
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub ShowFonts()
        Try
            Dim fontitem As FontItem
            lstFonts.Items.Clear()
            ' Variable mode routes row height through MeasureItemHandler. It overrides the fixed
            ' mode set in the designer.
            lstFonts.DrawMode = DrawMode.OwnerDrawVariable
            AddHandler lstFonts.DrawItem, AddressOf DrawFontItemHandler
            AddHandler lstFonts.MeasureItem, AddressOf MeasureItemHandler
            Dim fc As Short
            ' Add the fonts in the private font collection file if used
            For fc = LBound(FntFC.Families) To UBound(FntFC.Families)
                fontitem = New FontItem(FntFC.Families(fc).Name, True, True, True, fc)
                lstFonts.Items.Add(fontitem)
            Next fc
            ' Get the ones from the Font family
            Dim ffam As FontFamily              ' Temp storage for Font Families
            For Each ffam In System.Drawing.FontFamily.Families
                With ffam
                    ' Families that offer none of the three styles are left out, since no Font
                    ' could be built for them in RemakeFont.
                    If .IsStyleAvailable(FontStyle.Regular) Or .IsStyleAvailable(FontStyle.Bold) Or .IsStyleAvailable(FontStyle.Underline) Then
                        fontitem = New FontItem(.Name, .IsStyleAvailable(FontStyle.Regular), .IsStyleAvailable(FontStyle.Bold), .IsStyleAvailable(FontStyle.Underline), -1)
                        lstFonts.Items.Add(fontitem)
                    End If
                End With
            Next
            ' This selects the first entry, which is the first private font when the collection
            ' has any.
            lstFonts.SelectedIndex = 0
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub
    '
    Private Sub DrawStdColorItemHandler(ByVal sender As Object, ByVal e As DrawItemEventArgs)
        Try
            ' Draws a drop-down item of a color picker
            Dim ci As ColorItem = CType(lstStdColors.Items(e.Index), ColorItem)
            e.DrawBackground()
            e.DrawFocusRectangle()
            ' draw colorbox
            Using SwatchBrush As New SolidBrush(ci.Value), OutlinePen As New Pen(Color.Black), _
                NameFont As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular), NameBrush As New SolidBrush(Color.Black)
                e.Graphics.FillRectangle(SwatchBrush, e.Bounds.X + 2, e.Bounds.Y + 2, 18, 18)
                e.Graphics.DrawRectangle(OutlinePen, e.Bounds.X + 2, e.Bounds.Y + 2, 18, 18)
                ' draw text
                e.Graphics.DrawString(ci.Name, NameFont, NameBrush, e.Bounds.X + 24, e.Bounds.Y + 4)
            End Using
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub DrawWebColorItemHandler(ByVal sender As Object, ByVal e As DrawItemEventArgs)
        Try
            ' Draws a drop-down item of a color picker
            Dim ci As ColorItem = CType(lstWebColors.Items(e.Index), ColorItem)
            ' Web colors need conversion (the alpha digits, if any, are dropped)
            Dim hxcolor As String = Strings.Right(Hex(ci.Value.ToArgb), 6)
            Do While Len(hxcolor) < 6
                hxcolor = "0" + hxcolor
            Loop
            hxcolor = "FF" + hxcolor 'force opaque by flagging alpha channel (very first parameter)
            Dim MyColor As Color = Color.FromArgb(Integer.Parse(hxcolor, System.Globalization.NumberStyles.HexNumber))
            e.DrawBackground()
            e.DrawFocusRectangle()
            ' draw colorbox
            Using SwatchBrush As New SolidBrush(MyColor), OutlinePen As New Pen(Color.Black), _
                NameFont As New Font(FontFamily.GenericSansSerif, 10, FontStyle.Regular), NameBrush As New SolidBrush(Color.Black)
                e.Graphics.FillRectangle(SwatchBrush, e.Bounds.X + 2, e.Bounds.Y + 2, 18, 18)
                e.Graphics.DrawRectangle(OutlinePen, e.Bounds.X + 2, e.Bounds.Y + 2, 18, 18)
                ' draw text
                e.Graphics.DrawString(ci.Name, NameFont, NameBrush, e.Bounds.X + 24, e.Bounds.Y + 4)
            End Using
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub DrawFontItemHandler(ByVal sender As Object, ByVal e As DrawItemEventArgs)
        Try
            Dim fi As FontItem = CType(lstFonts.Items(e.Index), FontItem)
            e.DrawBackground()
            e.DrawFocusRectangle()
            ' Draw the name in its own font
            With fi
                ' Private fonts are drawn from their FntFC family object because they are not
                ' installed under their name. An installed family is drawn in the first available
                ' style of Regular, Bold and Underline, since constructing a Font in a style the
                ' family lacks fails.
                If .Index > -1 Then
                    Using NameFont As New Font(FntFC.Families(.Index).Name, 12, FontStyle.Regular), NameBrush As New SolidBrush(Color.Black)
                        e.Graphics.DrawString(.Name, NameFont, NameBrush, e.Bounds.X, e.Bounds.Y + 3)
                    End Using
                ElseIf .Regular Then
                    Using NameFont As New Font(fi.Name, 12, FontStyle.Regular), NameBrush As New SolidBrush(Color.Black)
                        e.Graphics.DrawString(.Name, NameFont, NameBrush, e.Bounds.X, e.Bounds.Y + 3)
                    End Using
                ElseIf .Bold Then
                    Using NameFont As New Font(fi.Name, 12, FontStyle.Bold), NameBrush As New SolidBrush(Color.Black)
                        e.Graphics.DrawString(.Name, NameFont, NameBrush, e.Bounds.X, e.Bounds.Y + 3)
                    End Using
                ElseIf .Underline Then
                    Using NameFont As New Font(fi.Name, 12, FontStyle.Underline), NameBrush As New SolidBrush(Color.Black)
                        e.Graphics.DrawString(.Name, NameFont, NameBrush, e.Bounds.X, e.Bounds.Y + 3)
                    End Using
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub MeasureItemHandler(ByVal sender As Object, ByVal e As MeasureItemEventArgs)
        Try
            ' At 23 pixels a row holds the 18-pixel swatch drawn at an offset of 2 and the
            ' 12-point font sample drawn at an offset of 3.
            e.ItemHeight = 23
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub ShowColorValue(ByVal ColorValue As Color)
        Dim StdReturn As Boolean, WebReturn As Boolean
        Try
            ' Check both standard colors and web colors
            StdReturn = ShowColorValue(lstStdColors, ColorValue)
            WebReturn = ShowColorValue(lstWebColors, ColorValue)
            ' Bring the one with the color to the top.
            If StdReturn And Not WebReturn Then
                If Not optStandardColors.Checked Then optStandardColors.Checked = True
            ElseIf WebReturn And Not StdReturn Then
                If Not optWebColors.Checked Then optWebColors.Checked = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Function ShowColorValue(ByRef lst As ListBox, ByVal ColorValue As Color) As Boolean
        Try
            Dim i As Int16
            Dim ci As ColorItem
            For i = 0 To lst.Items.Count - 1
                ci = CType(lst.Items(i), ColorItem)
                ' Matching is by ARGB value, not name, so the first item with the same value is
                ' selected even under another name. Setting SelectedIndex raises
                ' SelectedIndexChanged, so callers keep bUpdatingControls set while this runs.
                If ci.Value.ToArgb = ColorValue.ToArgb Then
                    lst.SelectedIndex = i
                    Return True
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function
    '
    Private Sub ShowFontValues(ByVal FontValue As Font)
        Dim i As Int16, j As Int16
        Dim strTemp As String = ""
        Try
            ' A Nothing font leaves all font controls as they were.
            If Not FontValue Is Nothing Then
                ' Find and select the current Font name
                For i = 0 To lstFonts.Items.Count - 1
                    ' The family name is compared with each item's ToString. An unmatched name
                    ' leaves the previous font selected.
                    If lstFonts.Items(i).ToString = FontValue.FontFamily.Name Then
                        lstFonts.SelectedIndex = i
                        Exit For
                    End If
                Next
                For j = 0 To cboFontSize.Items.Count - 1
                    ' A size not in the list, for example 13 or 9.75, matches nothing, so the box
                    ' keeps its previous size. The item strings are compared with the Single size
                    ' through a late-bound conversion.
                    If cboFontSize.Items(j) = FontValue.Size Then
                        cboFontSize.SelectedIndex = j
                        Exit For
                    End If
                Next
                chkBold.Checked = FontValue.Bold
                chkUnderline.Checked = FontValue.Underline
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub ApplyAllSettings()
        ' This is the sub that actually applies the fonts and colors to the view window.
        Try
            ' The sidelist, search panel and combo preview are set directly. The results preview
            ' is rebuilt through ShowSample.
            lblSidelistHeader.ForeColor = tGroupHeadFore
            lblSidelistHeader.BackColor = tGroupHeadBack
            tvwSidelist.ForeColor = tGroupTreeFore
            tvwSidelist.BackColor = SafeBackgroundColor(tGroupTreeBack)
            lblLabels.ForeColor = tSearchLabel
            pnlSearch.BackColor = SafeBackgroundColor(tSearchPanel)
            lblLabels.BackColor = tSearchPanel
            cboSearchFor.ForeColor = tSearchCboFore
            cboSearchFor.BackColor = SafeBackgroundColor(tSearchCboBack)

            lblSidelistHeader.Font = tGroupHeadFont
            tvwSidelist.Font = tGroupTreeFont
            lblLabels.Font = tSearchLabelFont
            cboSearchFor.Font = tSearchCboFont
            ShowSample("ApplyAllSettings")
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub ApplyColorSettings(ByVal lstSender As ListBox)
        Dim ci As ColorItem
        Try
            ci = CType(lstSender.SelectedItem, ColorItem)
            If Not ci Is Nothing Then
                ' All optSet buttons sit in pnlElements, so exactly one is checked. The first
                ' match in this chain decides which working value receives the color.
                If optSetTitle.Checked Then
                    tTitleColor = ci.Value
                ElseIf optSetDescription.Checked Then
                    tDescColor = ci.Value
                ElseIf optSetURL.Checked Then
                    tURLColor = ci.Value
                ElseIf optSetFoundBy.Checked Then
                    tSourceColor = ci.Value
                ElseIf optSetTextBack.Checked Then
                    tBackgroundColor = ci.Value
                ElseIf optSetGroupHeadFore.Checked Then
                    tGroupHeadFore = ci.Value
                    lblSidelistHeader.ForeColor = ci.Value
                ElseIf optSetGroupHeadBack.Checked Then
                    tGroupHeadBack = ci.Value
                    lblSidelistHeader.BackColor = tGroupHeadBack
                ElseIf optSetGroupTreeFore.Checked Then
                    tGroupTreeFore = ci.Value
                    tvwSidelist.ForeColor = tGroupTreeFore
                ElseIf optSetGroupTreeBack.Checked Then
                    tGroupTreeBack = ci.Value
                    tvwSidelist.BackColor = SafeBackgroundColor(tGroupTreeBack)
                ElseIf optSetPanelFore.Checked Then
                    tSearchLabel = ci.Value
                    lblLabels.ForeColor = tSearchLabel
                ElseIf optSetPanelBack.Checked Then
                    tSearchPanel = ci.Value
                    pnlSearch.BackColor = SafeBackgroundColor(tSearchPanel)
                    lblLabels.BackColor = tSearchPanel
                ElseIf optSetCboFore.Checked Then
                    tSearchCboFore = ci.Value
                    cboSearchFor.ForeColor = tSearchCboFore
                ElseIf optSetCboBack.Checked Then
                    tSearchCboBack = ci.Value
                    cboSearchFor.BackColor = SafeBackgroundColor(tSearchCboBack)
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub ApplyFontSettings()
        Dim fi As FontItem
        Try
            fi = CType(lstFonts.SelectedItem, FontItem)
            If Not fi Is Nothing Then
                If optSetTitle.Checked Then
                    RemakeFont(tTitleFont, fi)
                ElseIf optSetDescription.Checked Then
                    RemakeFont(tDescFont, fi)
                ElseIf optSetURL.Checked Then
                    RemakeFont(tURLFont, fi)
                ElseIf optSetFoundBy.Checked Then
                    RemakeFont(tSourceFont, fi)
                ElseIf optSetGroupHeadFore.Checked Or optSetGroupHeadBack.Checked Then
                    RemakeFont(tGroupHeadFont, fi)
                    lblSidelistHeader.Font = tGroupHeadFont
                ElseIf optSetGroupTreeFore.Checked Or optSetGroupTreeBack.Checked Then
                    RemakeFont(tGroupTreeFont, fi)
                    tvwSidelist.Font = tGroupTreeFont
                ElseIf optSetPanelFore.Checked Or optSetPanelBack.Checked Then
                    RemakeFont(tSearchLabelFont, fi)
                    lblLabels.Font = tSearchLabelFont
                ElseIf optSetCboFore.Checked Or optSetCboBack.Checked Then
                    RemakeFont(tSearchCboFont, fi)
                    cboSearchFor.Font = tSearchCboFont
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub RemakeFont(ByRef CurrentFont As Font, ByVal FontItem As FontItem)
        Dim fs As FontStyle = FontStyle.Regular
        Try
            If Not CurrentFont Is Nothing Then
                ' The old working font is disposed before replacement. This is why the installed
                ' and original fonts are always separate clones and never this object.
                CurrentFont.Dispose()
                CurrentFont = Nothing
            End If
            ' The style is forced to one the family can draw, matching the filter in ShowFonts. A
            ' family without Regular gets Bold. A family with neither Regular nor Bold gets
            ' Underline. For example, a Bold-only family with both boxes clear yields Bold.
            ' Starting from Regular (zero) and adding each flag at most once gives the same result
            ' as Or.
            If chkBold.Checked Or Not FontItem.Regular Then fs = fs + FontStyle.Bold
            If chkUnderline.Checked Or Not (FontItem.Regular Or FontItem.Bold) Then
                fs = fs + FontStyle.Underline
            End If
            ' If the font is from a private family, use the value at family FontIndex, else the free-running basefont
            If FontItem.Index > -1 Then
                CurrentFont = New Font(FntFC.Families(FontItem.Index).Name, CSng(Val(cboFontSize.SelectedItem)), fs)
            Else
                CurrentFont = New Font(lstFonts.SelectedItem.ToString, CSng(Val(cboFontSize.SelectedItem)), fs)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub ShowSample(ByVal Caller As String)
        Dim s As String()
        Dim i As Int16
        Try
            Debug.WriteLine("ShowSample Called by " + Caller)
            rtfResults.Text = ""
            ' The text is cleared and rebuilt in full on every call, so the preview always
            ' reflects the current working values.
            rtfResults.BackColor = SafeBackgroundColor(tBackgroundColor)
            ' The widths leave a margin for the border and scroll bar: 28 pixels for single lines
            ' and 32 pixels for the wrapped description.
            AddRTFText(FitString(g, tTitleFont, "This is the Title of a Search Result", rtfResults.Width - 28) + vbCrLf, tTitleFont, tTitleColor, rtfResults)
            s = BreakString(g, tDescFont, "This is the description of a Search Result. This is the description of a Search Result. This " _
            & "is the description of a Search Result. This is the description of a Search Result. This is " _
            & "the description of a Search Result", rtfResults.Width - 32)
            For i = LBound(s) To UBound(s)
                ' Empty pieces from BreakString are skipped, so no blank lines appear inside the
                ' description.
                If Len(s(i)) > 0 Then AddRTFText(s(i) & vbCrLf, tDescFont, tDescColor, rtfResults)
            Next i
            AddRTFText(FitString(g, tURLFont, "WWW.ResultURL.com/resultpageone.html", rtfResults.Width - 28) + vbCrLf, tURLFont, tURLColor, rtfResults)
            ' The trailing blank line separates this sample from whatever follows, just as between
            ' results.
            AddRTFText(FitString(g, tSourceFont, "Found By: Alexa AltaVista AOL Clusty Exalead Ezilon GigaBlast Google ixQuick Izito KillerInfo " _
            & "Live Search Lycos Mamma MetaCrawler", rtfResults.Width - 28) + vbCrLf + vbCrLf, tSourceFont, tSourceColor, rtfResults)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub AddRTFText(ByVal Text As String, ByVal Font As Font, ByVal Color As Color, ByVal RTFTarget As RichTextBox)
        Try
            With RTFTarget
                ' The caret sits at the end of the text, so setting the selection format just
                ' before AppendText gives the new text this font and color.
                .SelectionFont = Font
                .SelectionColor = Color
                .AppendText(Text)
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub GetCurrentValues()
        Try
            ' The fonts are cloned so that editing them here leaves the program-wide fonts alone
            ' until InstallCurrentValues.
            tTitleFont = CType(TitleFont.Clone, Font)
            tDescFont = CType(DescFont.Clone, Font)
            tURLFont = CType(URLFont.Clone, Font)
            tSourceFont = CType(SourceFont.Clone, Font)
            tTitleColor = TitleColor
            tDescColor = DescColor
            tURLColor = URLColor
            tSourceColor = SourceColor
            tBackgroundColor = BackgroundColor
            tGroupHeadFont = CType(GroupHeadFont.Clone, Font)
            tGroupTreeFont = CType(GroupTreeFont.Clone, Font)
            tSearchLabelFont = CType(SearchLabelFont.Clone, Font)
            tSearchCboFont = CType(SearchCboFont.Clone, Font)
            tGroupHeadFore = GroupHeadFore
            tGroupHeadBack = GroupHeadBack
            tGroupTreeFore = GroupTreeFore
            tGroupTreeBack = GroupTreeBack
            tSearchLabel = SearchLabel
            tSearchPanel = SearchPanel
            tSearchCboFore = SearchCboFore
            tSearchCboBack = SearchCboBack
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub GetOriginalValues()
        Try
            ' The originals are separate clones from the working copies. Disposing one never
            ' affects the other.
            oTitleFont = CType(TitleFont.Clone, Font)
            oDescFont = CType(DescFont.Clone, Font)
            oURLFont = CType(URLFont.Clone, Font)
            oSourceFont = CType(SourceFont.Clone, Font)
            oTitleColor = TitleColor
            oDescColor = DescColor
            oURLColor = URLColor
            oSourceColor = SourceColor
            oBackgroundColor = BackgroundColor
            oGroupHeadFont = CType(GroupHeadFont.Clone, Font)
            oGroupTreeFont = CType(GroupTreeFont.Clone, Font)
            oSearchLabelFont = CType(SearchLabelFont.Clone, Font)
            oSearchCboFont = CType(SearchCboFont.Clone, Font)
            oGroupHeadFore = GroupHeadFore
            oGroupHeadBack = GroupHeadBack
            oGroupTreeFore = GroupTreeFore
            oGroupTreeBack = GroupTreeBack
            oSearchLabel = SearchLabel
            oSearchPanel = SearchPanel
            oSearchCboFore = SearchCboFore
            oSearchCboBack = SearchCboBack
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub InstallCurrentValues()
        Try
            ' The fonts are cloned on the way out because RemakeFont disposes the working font on
            ' the next edit. Sharing the object would dispose the font the main window is
            ' using.
            TitleFont = CType(tTitleFont.Clone, Font)
            DescFont = CType(tDescFont.Clone, Font)
            URLFont = CType(tURLFont.Clone, Font)
            SourceFont = CType(tSourceFont.Clone, Font)
            TitleColor = tTitleColor
            DescColor = tDescColor
            URLColor = tURLColor
            SourceColor = tSourceColor
            BackgroundColor = tBackgroundColor
            GroupHeadFont = CType(tGroupHeadFont.Clone, Font)
            GroupTreeFont = CType(tGroupTreeFont.Clone, Font)
            SearchLabelFont = CType(tSearchLabelFont.Clone, Font)
            SearchCboFont = CType(tSearchCboFont.Clone, Font)
            '
            GroupHeadFore = tGroupHeadFore
            GroupHeadBack = tGroupHeadBack
            GroupTreeFore = tGroupTreeFore
            GroupTreeBack = tGroupTreeBack
            SearchLabel = tSearchLabel
            SearchPanel = tSearchPanel
            SearchCboFore = tSearchCboFore
            SearchCboBack = tSearchCboBack
            Debug.WriteLine("Title font is " + tTitleFont.Name)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Sub ResetToOriginalValues()
        Try
            ' These are cloned from the originals so that the originals survive RemakeFont's
            ' Dispose of the working font. Reset and Cancel can then be used any number of times.
            tTitleFont = CType(oTitleFont.Clone, Font)
            tDescFont = CType(oDescFont.Clone, Font)
            tURLFont = CType(oURLFont.Clone, Font)
            tSourceFont = CType(oSourceFont.Clone, Font)
            tTitleColor = oTitleColor
            tDescColor = oDescColor
            tURLColor = oURLColor
            tSourceColor = oSourceColor
            tBackgroundColor = oBackgroundColor
            tGroupHeadFont = CType(oGroupHeadFont.Clone, Font)
            tGroupTreeFont = CType(oGroupTreeFont.Clone, Font)
            tSearchLabelFont = CType(oSearchLabelFont.Clone, Font)
            tSearchCboFont = CType(oSearchCboFont.Clone, Font)
            tGroupHeadFore = oGroupHeadFore
            tGroupHeadBack = oGroupHeadBack
            tGroupTreeFore = oGroupTreeFore
            tGroupTreeBack = oGroupTreeBack
            tSearchLabel = oSearchLabel
            tSearchPanel = oSearchPanel
            tSearchCboFore = oSearchCboFore
            tSearchCboBack = oSearchCboBack
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    '
    Private Function ColorAtChar(ByVal Index As Integer) As Color
        Try
            ' Selecting a zero-length range moves only the caret. SelectionColor then reports the
            ' color at that position. The preview is read-only, so its text is not changed.
            rtfResults.Select(Index, 0)
            Return rtfResults.SelectionColor
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Function
End Class
