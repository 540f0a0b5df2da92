' Runs the web-theme editor window: it loads a sample page and a color list, shows the chosen page
' element's color and font in the list boxes, and redraws the sample whenever a setting changes.
' The shared flag bUpdatingControls is held True while code itself sets controls, so their change
' handlers return early and shown values are not written back as edits. Init must run before the
' sample is drawn, because every ShowSample call here is gated on bInitialized. Theme files are
' read and written through one long list of setting fields, and CurrentTheme holds the path that a
' plain Save reuses.
Partial Public Class frmColorFontWeb
    Inherits System.Windows.Forms.Form

#Region "Initialization"

    ''' <summary>
    ''' Sets up the window and the sample, and may be called more than once. The first call loads
    ''' the sample and color data, and hooks the owner-draw handlers. Every call reads the values in
    ''' use and refreshes the controls and settings.
    ''' </summary>
    Public Sub Init()
        ' The Finally clears the guard flag even when a step fails, so later user edits are not
        ' silently ignored.
        Try
            bUpdatingControls = True

            ' The handlers are attached only on the first call, because attaching them on every
            ' call would add a second copy of each, and each item would then be drawn and measured
            ' twice.
            If Not bInitialized Then
                Call LoadSample()
                ' The color list is loaded only while it is still empty, so a list already filled
                ' elsewhere is not read again.
                If WebColors.Count = 0 Then
                    Call LoadColors(WebColors, "WebColors.xml", False)
                End If
                AddHandler lstStdColors.DrawItem, AddressOf DrawStdColorItemHandler
                AddHandler lstStdColors.MeasureItem, AddressOf MeasureItemHandler
                AddHandler lstWebColors.DrawItem, AddressOf DrawWebColorItemHandler
                AddHandler lstWebColors.MeasureItem, AddressOf MeasureItemHandler
            End If

            ' Each showing starts from the settings in use, which Reset and Cancel then return to.
            bApplied = False
            Call GetCurrentValues()
            Call GetOriginalValues()

            ' A combo box with no selection is set to its first entry, so later reads of the size
            ' or weight always find an item.
            If cboFontSize.SelectedIndex = -1 Then
                cboFontSize.SelectedIndex = 0
            End If

            If cboFontWeight.SelectedIndex = -1 Then
                cboFontWeight.SelectedIndex = 0
            End If

            ' The window opens showing the Title element's values.
            Call ShowColorValue(tWebTitleFontColor)
            Call ShowFontName(tWebTitleFontName)
            Call ShowFontSize(tWebTitleFontSize)
            Call ShowFontWeight(tWebTitleFontWeight)

            Select Case tWebBackMode
                Case "C" : optBackModeColor.Checked = True
                Case "T" : optBackModeTexture.Checked = True : Call ShowBackgroundFile()
                Case "I" : optBackModeImage.Checked = True : Call ShowBackgroundFile()
                Case "N" : optBackModeNone.Checked = True
            End Select

            Call ApplyAllSettings()

            ' This is set last, so it becomes True only after a pass has reached the end without
            ' an exception.
            bInitialized = True

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        Finally
            bUpdatingControls = False
        End Try

    End Sub

    Private Sub frmColorFontWeb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The lists and font names are filled while the guard is set, so selecting the current
        ' values does not count as a user change.
        Try
            bUpdatingControls = True

            Call ShowStdColors(False)
            Call ShowWebColors(False)
            Call ShowFonts()

            Call ShowColorValue(tWebTitleFontColor)
            Call ShowFontName(tWebTitleFontName)
            Call ShowFontSize(tWebTitleFontSize)
            Call ShowFontWeight(tWebTitleFontWeight)

            bUpdatingControls = False

            ' Both theme dialogs start in the same themes folder.
            dlgOpenTheme.InitialDirectory = sWebThemesPath
            dlgSaveTheme.InitialDirectory = sWebThemesPath

            wbResults.ScriptErrorsSuppressed = True

            ' The sample is drawn from the timer and not here, so the drawing starts only after
            ' Load has returned.
            Timer1.Start()

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is stopped on its first tick, so it fires only once per Load.
        Timer1.Stop()
        If bInitialized Then Call ShowSample("Load")
    End Sub

    Private Sub frmColorFontWeb_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            ' Every panel is placed at a fixed distance from the window's bottom edge. For
            ' example, a height of 700 gives a results height of 184, the three setting panels a
            ' top of 214, and the element panel a top of 550.
            pnlResults.Height = Me.Height - 516
            pnlTextures.Top = Me.Height - 486
            pnlColors.Top = Me.Height - 486
            pnlFonts.Top = Me.Height - 486
            pnlElements.Top = Me.Height - 150
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmNewTheme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmNewTheme.Click
        Try
            ' Only the file path is cleared. The settings in use are kept, and the next Save asks
            ' for a new file name.
            CurrentTheme = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmOpenTheme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenTheme.Click
        Try
            If dlgOpenTheme.ShowDialog = Windows.Forms.DialogResult.OK Then
                CurrentTheme = dlgOpenTheme.FileName

                ' The setting fields are passed in the same order that SaveCurrentTheme uses, so a
                ' field added to one call must be added to the other in the same position.
                Call LoadWebTheme(CurrentTheme, tWebBackMode, tWebBackTexture, tWebBackColor,
                                    tWebMetaFontName, tWebMetaFontSize, tWebMetaFontWeight, tWebMetaFontColor,
                                    tWebFindFontName, tWebFindFontSize, tWebFindFontWeight, tWebFindFontColor,
                                    tWebHeadFontName, tWebHeadFontSize, tWebHeadFontWeight, tWebHeadFontColor,
                                    tWebCountFontName, tWebCountFontSize, tWebCountFontWeight, tWebCountFontColor,
                                    tWebViewFontName, tWebViewFontSize, tWebViewFontWeight, tWebViewFontColor,
                                    tWebOtherFontName, tWebOtherFontSize, tWebOtherFontWeight, tWebOtherFontColor,
                                    tWebPagesFontName, tWebPagesFontSize, tWebPagesFontWeight, tWebPagesFontColor,
                                    tWebTitleFontName, tWebTitleFontSize, tWebTitleFontWeight, tWebTitleFontColor,
                                    tWebDescFontName, tWebDescFontSize, tWebDescFontWeight, tWebDescFontColor,
                                    tWebLinkFontName, tWebLinkFontSize, tWebLinkFontWeight, tWebLinkFontColor,
                                    tWebTestFontName, tWebTestFontSize, tWebTestFontWeight, tWebTestFontColor,
                                    tWebTLinksFontName, tWebTLinksFontSize, tWebTLinksFontWeight, tWebTLinksFontColor,
                                    tWebSourceFontName, tWebSourceFontSize, tWebSourceFontWeight, tWebSourceFontColor)


                Call ApplyAllSettings()

                ' This runs with the guard off, so the Page Title handler shows that element's
                ' values.
                optSetPageTitle.Checked = True

                ' The guard is still off here. If the loaded mode's option was not already
                ' checked, its handler runs, sets the mode, and moves the element selection to
                ' Background. If that option was already checked, no event is raised and Page
                ' Title stays selected.
                Select Case tWebBackMode
                    Case "N" : optBackModeNone.Checked = True
                    Case "C" : optBackModeColor.Checked = True
                    Case "T"
                        optBackModeTexture.Checked = True : Call ShowBackgroundFile()
                    Case "I"
                        optBackModeImage.Checked = True : Call ShowBackgroundFile()
                End Select
            End If

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmSaveTheme_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveTheme.Click
        ' For a String, comparing with Nothing is True both for Nothing and for an empty string,
        ' so either value means there is no file yet and the user is asked for a name.
        If Not CurrentTheme = Nothing Then
            ' Errors from writing the file are caught and logged inside SaveCurrentTheme.
            Call SaveCurrentTheme()
        Else
            If dlgSaveTheme.ShowDialog = Windows.Forms.DialogResult.OK Then
                CurrentTheme = dlgSaveTheme.FileName
                Call SaveCurrentTheme()
            End If
        End If
    End Sub

    Private Sub tsmSaveThemeAs_Click(sender As System.Object, e As System.EventArgs) Handles tsmSaveThemeAs.Click
        Try
            ' The user is always asked for a path, and the new path replaces CurrentTheme, so
            ' later plain Saves go to this file.
            If dlgSaveTheme.ShowDialog = Windows.Forms.DialogResult.OK Then
                CurrentTheme = dlgSaveTheme.FileName
                Call SaveCurrentTheme()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub SaveCurrentTheme()
        Try
            ' The fields are written in the same order that LoadWebTheme reads them.
            Call SaveWebTheme(CurrentTheme, tWebBackMode, tWebBackTexture, tWebBackColor,
                                    tWebMetaFontName, tWebMetaFontSize, tWebMetaFontWeight, tWebMetaFontColor,
                                    tWebFindFontName, tWebFindFontSize, tWebFindFontWeight, tWebFindFontColor,
                                    tWebHeadFontName, tWebHeadFontSize, tWebHeadFontWeight, tWebHeadFontColor,
                                    tWebCountFontName, tWebCountFontSize, tWebCountFontWeight, tWebCountFontColor,
                                    tWebViewFontName, tWebViewFontSize, tWebViewFontWeight, tWebViewFontColor,
                                    tWebOtherFontName, tWebOtherFontSize, tWebOtherFontWeight, tWebOtherFontColor,
                                    tWebPagesFontName, tWebPagesFontSize, tWebPagesFontWeight, tWebPagesFontColor,
                                    tWebTitleFontName, tWebTitleFontSize, tWebTitleFontWeight, tWebTitleFontColor,
                                    tWebDescFontName, tWebDescFontSize, tWebDescFontWeight, tWebDescFontColor,
                                    tWebLinkFontName, tWebLinkFontSize, tWebLinkFontWeight, tWebLinkFontColor,
                                    tWebTestFontName, tWebTestFontSize, tWebTestFontWeight, tWebTestFontColor,
                                    tWebTLinksFontName, tWebTLinksFontSize, tWebTLinksFontWeight, tWebTLinksFontColor,
                                    tWebSourceFontName, tWebSourceFontSize, tWebSourceFontWeight, tWebSourceFontColor)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region "Color Events"

    ''' <summary>
    ''' One handler serves both color lists, and the sender tells ApplyColorSettings which list the
    ''' color is taken from.
    ''' </summary>
    Private Sub lstColors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles lstWebColors.SelectedIndexChanged, lstStdColors.SelectedIndexChanged

        Dim listBox As ListBox = CType(sender, ListBox)

        Try
            ' Selections made by code under the guard are ignored, so only user picks change a
            ' setting and redraw the sample.
            If Not bUpdatingControls Then
                Call ApplyColorSettings(listBox)
                Call ShowSample("lstColors_SelectedIndexChanged")
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub optStandardColors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStandardColors.CheckedChanged
        Try
            ' The two color lists are stacked, and the one brought to the front last is the one
            ' seen. Checked is not tested, so this also runs when the option is cleared.
            lstStdColors.BringToFront()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub optWebColors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWebColors.CheckedChanged
        Try
            lstWebColors.BringToFront()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustom.Click
        Try
            ' This uses the shared default instance of the editor form, so repeated clicks reuse
            ' one window.
            With My.Forms.frmEditColors
                If optStandardColors.Checked Then
                    ' The editor gets the highlighted item of whichever list is chosen. This is
                    ' Nothing when that list has no selection.
                    Call .Init(CType(lstStdColors.SelectedItem, ColorItem))
                Else
                    Call .Init(CType(lstWebColors.SelectedItem, ColorItem))
                End If

                ' The editor takes this window's TopMost state, so a top-most editor window does
                ' not hide it.
                .TopMost = Me.TopMost

                ' Show does not block, so this method returns while the editor stays open.
                Call .Show()
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region "Font Events"

    Private Sub lstFonts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFonts.SelectedIndexChanged
        Try
            ' Each font control changes only its own part of the setting, here the name, and then
            ' the sample is redrawn.
            If Not bUpdatingControls Then
                Call ApplyFontName()
                Call ShowSample("FontSettingChanged")
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub cboFontSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFontSize.SelectedIndexChanged
        Try
            If Not bUpdatingControls Then
                Call ApplyFontSize()
                Call ShowSample("FontSettingChanged")
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub cboFontWeight_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFontWeight.SelectedIndexChanged
        Try
            If Not bUpdatingControls Then
                Call ApplyFontWeight()
                Call ShowSample("FontSettingChanged")
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region "Texture Events"

    Private Sub dlgFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgFiles.SelectedIndexChanged
        Dim sFile As String
        Try
            ' Combine adds the system's separator only if missing, so a drive root such as "C:\"
            ' does not get a doubled one (and the image loader, which takes no "\" on Mono, finds
            ' the file).
            sFile = System.IO.Path.Combine(dlgFiles.Path, dlgFiles.FileName)
            ' If the file cannot be loaded as an image, Load throws, and the catch skips the lines
            ' below, so tWebBackTexture keeps its old path.
            pbTexture.Load(sFile)

            tWebBackTexture = sFile
            ' Until Init has completed, the texture is only recorded and the sample is not drawn.
            If bInitialized Then Call ShowSample("dlgFiles.SelectedIndexChanged")

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub dlgDrives_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgDrives.SelectedIndexChanged
        Try
            ' A new drive moves the folder list to that drive.
            dlgDirs.Path = dlgDrives.Drive
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub dlgDirs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dlgDirs.SelectedIndexChanged
        Try
            ' The folder at the selected index becomes the file list's folder.
            dlgFiles.Path = dlgDirs.DirList(dlgDirs.DirListIndex)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub optBackModeColor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBackModeColor.CheckedChanged
        Try
            If Not bUpdatingControls Then
                ' Only the option that becomes checked does the work, so the event from the option
                ' being cleared is ignored.
                If optBackModeColor.Checked Then
                    ' The guard keeps the Background element handler from running when it is
                    ' checked below, so this handler shows the background color itself.
                    bUpdatingControls = True
                    tWebBackMode = "C"
                    optSetBackground.Checked = True
                    ElementName.Text = "Background"
                    Call ShowColorValue(tWebBackColor)
                    bUpdatingControls = False

                    If bInitialized Then Call ShowSample("optBackModeColor.CheckedChanged")

                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub optBackModeTexture_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBackModeTexture.CheckedChanged
        Try
            If Not bUpdatingControls Then
                ' The texture mode sets the element to Background but, unlike color mode, leaves
                ' the color list showing its previous value.
                If optBackModeTexture.Checked Then
                    bUpdatingControls = True
                    tWebBackMode = "T"
                    optSetBackground.Checked = True
                    ElementName.Text = "Background"
                    bUpdatingControls = False

                    If bInitialized Then Call ShowSample("optBackModeTexture.CheckedChanged")
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub optBackModeImage_CheckedChanged(sender As System.Object, ByVal e As System.EventArgs) Handles optBackModeImage.CheckedChanged
        Try
            If Not bUpdatingControls Then
                ' This follows the same steps as texture mode, storing the letter I.
                If optBackModeImage.Checked Then
                    bUpdatingControls = True
                    tWebBackMode = "I"
                    optSetBackground.Checked = True
                    ElementName.Text = "Background"
                    bUpdatingControls = False

                    If bInitialized Then Call ShowSample("optBackModeImage.CheckedChanged")
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub optBackModeNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBackModeNone.CheckedChanged
        Try
            If Not bUpdatingControls Then
                ' This follows the same steps as texture mode, storing the letter N.
                If optBackModeNone.Checked Then
                    bUpdatingControls = True
                    tWebBackMode = "N"
                    optSetBackground.Checked = True
                    ElementName.Text = "Background"
                    bUpdatingControls = False

                    If bInitialized Then Call ShowSample("optBackModeNone.CheckedChanged")
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region "Element Events"

    Private Sub optSetBackground_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetBackground.CheckedChanged
        Try
            If Not bUpdatingControls Then
                ' Only the background color is shown, so the font controls keep the values of the
                ' element selected before.
                If optSetBackground.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Background"
                    pnlFonts.Enabled = True
                    Call ShowColorValue(tWebBackColor)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Element handlers only show the stored values of the chosen element. The color and font
    ''' events then write changes through the Apply methods.
    ''' </summary>
    Private Sub optSetPageTitle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetPageTitle.CheckedChanged
        Try
            If Not bUpdatingControls Then
                If optSetPageTitle.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Page Title"
                    pnlFonts.Enabled = True
                    ' The Page Title element reads and shows the Head group of fields.
                    Call ShowColorValue(tWebHeadFontColor)
                    Call ShowFontName(tWebHeadFontName)
                    Call ShowFontSize(tWebHeadFontSize)
                    Call ShowFontWeight(tWebHeadFontWeight)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub optSetResultCount_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetResultCount.CheckedChanged
        Try
            If Not bUpdatingControls Then
                If optSetResultCount.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Result Count"
                    pnlFonts.Enabled = True
                    ' The Result Count element reads and shows the Count group of fields.
                    Call ShowColorValue(tWebCountFontColor)
                    Call ShowFontName(tWebCountFontName)
                    Call ShowFontSize(tWebCountFontSize)
                    Call ShowFontWeight(tWebCountFontWeight)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub optSetViewLinks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetViewLinks.CheckedChanged
        Try
            If Not bUpdatingControls Then
                If optSetViewLinks.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "View Links"
                    pnlFonts.Enabled = True
                    ' The View Links element reads and shows the View group of fields.
                    Call ShowColorValue(tWebViewFontColor)
                    Call ShowFontName(tWebViewFontName)
                    Call ShowFontSize(tWebViewFontSize)
                    Call ShowFontWeight(tWebViewFontWeight)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub optSetOtherResults_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetOtherResults.CheckedChanged
        Try
            If Not bUpdatingControls Then
                If optSetOtherResults.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Other Results"
                    pnlFonts.Enabled = True
                    ' The Other Results element reads and shows the Other group of fields.
                    Call ShowColorValue(tWebOtherFontColor)
                    Call ShowFontName(tWebOtherFontName)
                    Call ShowFontSize(tWebOtherFontSize)
                    Call ShowFontWeight(tWebOtherFontWeight)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub optSetOtherLinks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetOtherLinks.CheckedChanged
        Try
            If Not bUpdatingControls Then
                If optSetOtherLinks.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Other Links"
                    pnlFonts.Enabled = True
                    ' The Other Links element reads and shows the Pages group of fields.
                    Call ShowColorValue(tWebPagesFontColor)
                    Call ShowFontName(tWebPagesFontName)
                    Call ShowFontSize(tWebPagesFontSize)
                    Call ShowFontWeight(tWebPagesFontWeight)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub optSetTitle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSetTitle.CheckedChanged
        Try
            If Not bUpdatingControls Then
                If optSetTitle.Checked Then
                    bUpdatingControls = True
                    ElementName.Text = "Title"
                    pnlFonts.Enabled = True
                    ' This shows the same Title fields that Init shows when the window opens.
                    Call ShowColorValue(tWebTitleFontColor)
                    Call ShowFontName(tWebTitleFontName)
                    Call ShowFontSize(tWebTitleFontSize)
                    Call ShowFontWeight(tWebTitleFontWeight)
                    bUpdatingControls = False
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

End Class
