' Handles the main form's menu, toolbar and result-pane events: switching the result view, driving
' the embedded web browser, copying or mailing result entries, zooming the result text, and
' changing the form, search and default-browser modes. Nearly every handler wraps one call to a
' shared form routine in Try/Catch and passes failures to LogError, so a failed click is logged
' instead of escaping to the message loop. The result RichTextBox mouse handlers keep CurrentLine,
' LinkY and CurrentResult up to date, and the context-menu and copy handlers then read that state.
' Entries are written out in one layout throughout: title, each description line, URL, then a
' blank line.
Imports System.Windows
Imports System.Windows.Forms
Imports System.Windows.Forms.ComboBox
Imports System.Windows.Forms.RichTextBox
Imports System.Windows.Forms.TabControl
Imports Infralution.Licensing

Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

#Region " Private Members "

#End Region

#Region "ViewModes"

    Private Sub tsmViewAds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewAds.Click
        Try
            SetViewMode(ResultViews.RV_ADS)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmViewWeb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmViewWeb.Click
        Try
            SetViewMode(ResultViews.RV_WEB)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets ResultView first, so that PaintTabs and ShowResults see the new mode. The status label
    ''' text follows the mode; a value outside the three cases keeps the old label but still
    ''' repaints.
    ''' </summary>
    Public Sub SetViewMode(ByVal ViewMode As ResultViews)

        Try
            ResultView = ViewMode
            Select Case ResultView
                Case ResultViews.RV_TEXT
                    tspViewMode.Text = "Text"
                Case ResultViews.RV_ADS
                    tspViewMode.Text = "Ads"
                Case ResultViews.RV_WEB
                    tspViewMode.Text = "Web"
            End Select
            PaintTabs()
            ' Results are redrawn only after setup has finished, so setting the mode while
            ' bInitializing is True changes state and tabs without a refresh.
            If Not bInitializing Then
                ShowResults("SetViewMode")
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region "WebBrowser Navigation Buttons"


    ''' <summary>
    ''' Goes to the provider's RefreshURL instead of reloading the page on screen. The browser's Tag
    ''' holds the key passed to FindProvider, and nothing happens if there is no current browser or
    ''' no matching provider.
    ''' </summary>
    Private Sub tsbReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbReload.Click
        Try
            Dim CurBrowser As WebBrowser = Me.CurrentBrowser()
            If CurBrowser IsNot Nothing Then
                Dim CurProvider As Provider = FindProvider(CStr(CurBrowser.Tag))
                If CurProvider IsNot Nothing Then
                    CurBrowser.Navigate(CurProvider.RefreshURL)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsbBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbBack.Click
        Try
            Dim CurBrowser As WebBrowser = CurrentBrowser()
            If CurBrowser IsNot Nothing Then
                ' The CanGoBack check makes the button do nothing at the start of the history.
                If CurBrowser.CanGoBack Then
                    CurBrowser.GoBack()
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsbForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbForward.Click
        Try
            Dim CurBrowser As WebBrowser = CurrentBrowser()
            If CurBrowser IsNot Nothing Then
                ' The CanGoForward check makes the button do nothing when there is no forward
                ' history.
                If CurBrowser.CanGoForward Then
                    CurBrowser.GoForward()
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hands the embedded browser's current address to the external browser selected by
    ''' DefaultBrowser. NewTab is set to True here, so the tab variant of each browser type is the
    ''' one called.
    ''' </summary>
    Private Sub tsbToBrowser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbToBrowser.Click
        Dim NewTab As Boolean = True
        Try
            Dim CurBrowser As WebBrowser = CurrentBrowser()
            If CurBrowser IsNot Nothing Then
                Dim sURL As String = CurBrowser.Url.ToString
                ' In VB, comparing a String with Nothing treats Nothing as an empty string, so
                ' this skips only an empty address.
                If sURL <> Nothing Then
                    ' A DefaultBrowser value that matches none of the six cases opens nothing.
                    Select Case DefaultBrowser
                        Case BrowserTypes.BT_EXPLORER
                            If NewTab Then
                                NewExplorerTab(sURL, False)
                            Else
                                NewExplorerWindow(sURL, False)
                            End If
                        Case BrowserTypes.BT_FIREFOX
                            If NewTab Then
                                NewFireFoxTab(sURL, False)
                            Else
                                NewFireFoxWindow(sURL, False)
                            End If
                        Case BrowserTypes.BT_OPERA
                            If NewTab Then
                                NewOperaTab(sURL, False)
                            Else
                                NewOperaWindow(sURL, False)
                            End If
                        Case BrowserTypes.BT_FLOCK
                            If NewTab Then
                                NewFlockTab(sURL, False)
                            Else
                                NewFlockWindow(sURL, False)
                            End If
                        Case BrowserTypes.BT_CHROME
                            If NewTab Then
                                NewChromeTab(sURL, False)
                            Else
                                NewChromeWindow(sURL, False)
                            End If
                        Case BrowserTypes.BT_USER
                            If NewTab Then
                                NewUserTab(sURL, False)
                            Else
                                NewUserWindow(sURL, False)
                            End If
                    End Select
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region "Result Window Copy and Paste"

    ''' <summary>
    ''' The source depends on what is showing. When the browser is visible, its selected text goes
    ''' to the scrap book. Otherwise the selected or current result entries go there.
    ''' </summary>
    Private Sub tssCopyEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tssCopyEntry.Click
        Try
            If BrowserShowing() Then
                PasteSelectionToScrapBook()
            Else
                AddEntryToScrapBook(Nothing)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A text selection in the results box is copied as it stands. With no selection, the entries
    ''' from GetCurrentResults are formatted instead. If that list is empty, it falls back to the
    ''' single entry under the last mouse position, so one entry is always written.
    ''' </summary>
    Private Sub CopyEntryToClipboard()
        Dim sLine As String = ""
        Dim Res As Result
        Try
            If rtfResults.SelectionLength <> 0 Then
                rtfResults.Copy()
            Else
                GetCurrentResults()
                ' Fallback so a right-click on a single entry still copies something when no range
                ' of entries is selected.
                If CurrentResults.Count = 0 Then
                    GetCurrentResult()
                    CurrentResults.Add(CurrentResult)
                End If
                ' Each entry becomes its title, one line per description, its URL and a blank
                ' line, all ended with CRLF. Two entries give two such blocks.
                For Each Res In CurrentResults
                    With Res
                        sLine &= .Title & vbCrLf
                        For Each sDescr As String In .Desc
                            sLine &= sDescr & vbCrLf
                        Next
                        sLine &= .URL & vbCrLf
                        sLine &= vbCrLf
                    End With
                Next
                Clipboard.SetText(sLine)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Brackets the scrap-book entry: TimeStamp is called with the search box text, the clipboard
    ''' is filled, and AddScrap is called last. Every branch sets the clipboard before AddScrap
    ''' runs.
    ''' </summary>
    Private Sub AddEntryToScrapBook(Optional ByVal URL As String = Nothing)
        Dim sLine As String = ""
        Dim Res As Result
        Try
            frmScrapBook.TimeStamp(tscSearches.Text)
            ' A non-empty URL argument wins over any selection, and only the URL goes onto the
            ' clipboard. Nothing or an empty string falls through to the entry formatting below.
            If URL <> Nothing Then
                Clipboard.SetText(URL)
            Else
                If rtfResults.SelectionLength <> 0 Then
                    rtfResults.Copy()
                Else
                    ' Same fallback and layout as CopyEntryToClipboard: selected entries, or else
                    ' the single current entry.
                    GetCurrentResults()
                    If CurrentResults.Count = 0 Then
                        GetCurrentResult()
                        CurrentResults.Add(CurrentResult)
                    End If
                    For Each Res In CurrentResults
                        With Res
                            sLine &= .Title & vbCrLf
                            For Each sDescr As String In .Desc
                                sLine &= sDescr & vbCrLf
                            Next
                            sLine &= .URL & vbCrLf
                            sLine &= vbCrLf
                        End With
                    Next
                    Clipboard.SetText(sLine)
                End If
            End If
            frmScrapBook.AddScrap()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Labels the scrap with the page's own URL, then runs the HTML document's Copy command, which
    ''' puts the browser's current selection on the clipboard before AddScrap is called.
    ''' </summary>
    Private Sub PasteSelectionToScrapBook()
        Try
            Dim CurBrowser As WebBrowser = CurrentBrowser()
            If CurBrowser IsNot Nothing Then
                frmScrapBook.TimeStamp(CurBrowser.Document.Url.ToString)
                CurBrowser.Document.ExecCommand("Copy", False, DBNull.Value)
                frmScrapBook.AddScrap()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region "Resizing Result Text"

    ''' <summary>
    ''' Clicking the split button's main part zooms in one step of 0.25. A click on the drop-down
    ''' arrow is ignored here so that it only opens the menu. For example, 1.0 becomes 1.25.
    ''' </summary>
    Private Sub tssZoom_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tssZoom.ButtonClick
        Try
            If Not tssZoom.DropDownButtonPressed Then
                SetZoomFactor(CSng(rtfResults.ZoomFactor + 0.25))
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmZoomIn.Click
        Try
            SetZoomFactor(CSng(rtfResults.ZoomFactor + 0.25))
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmZoomOut.Click
        Try
            ' One step down, for example 1.25 to 1.0. No lower bound is applied here, so any limit
            ' is left to SetZoomFactor.
            SetZoomFactor(CSng(rtfResults.ZoomFactor - 0.25))
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' All seven preset items share this handler. Each item's Tag is converted to Single and passed
    ''' as the zoom factor, so the Tag must hold a numeric value.
    ''' </summary>
    Private Sub tsmZoomSpecificClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmZoom400.Click, tsmZoom200.Click, tsmZoom150.Click, tsmZoom125.Click, tsmZoom100.Click, tsmZoom75.Click, tsmZoom50.Click
        Try
            SetZoomFactor(CSng(sender.tag))
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmZoomCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmZoomCustom.Click
        Try
            With frmZoom
                .ShowDialog(Me)
                If .DialogResult = System.Windows.Forms.DialogResult.OK Then
                    ' The dialog works in percent, while SetZoomFactor takes a factor, so 150
                    ' becomes 1.5. Cancelling the dialog leaves the zoom unchanged.
                    SetZoomFactor(CSng(.updPercent.Value / 100))
                End If
            End With

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub


#End Region

#Region "RichTextBox Mouse Events"

    ''' <summary>
    ''' Tracks which result part the pointer is over by the text colour at that character. Title
    ''' colour shows a hand cursor for clicking, and URL colour updates CurrentResult and LinkY.
    ''' This colour coding is how the plain text is mapped back to entries.
    ''' </summary>
    Private Sub rtfResults_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtfResults.MouseMove
        Dim MouseColor As Color
        Dim CharIndex As Integer
        Dim CurrentLine As Integer
        Dim StartCol As Integer
        Try
            With rtfResults
                ' Needs at least two characters before any position lookup is made.
                If Len(.Text) > 1 Then
                    CharIndex = .GetCharIndexFromPosition(New Point(e.X, e.Y))
                    CurrentLine = .GetLineFromCharIndex(CharIndex)
                    If CurrentLine < UBound(.Lines) Then
                        Me.CurrentLine = CurrentLine
                        MouseColor = ColorAtChar(CharIndex)
                        ' Colours are compared by ARGB value, because Color equality also compares
                        ' names and would fail for equal colours built in different ways.
                        If MouseColor.ToArgb() = TitleColor.ToArgb() Then
                            If rtfResults.Cursor <> Cursors.Hand Then
                                ' The hand appears only when no button is held or nothing is
                                ' selected, so a drag that is selecting text keeps the I-beam.
                                If e.Button = System.Windows.Forms.MouseButtons.None Or rtfResults.SelectionLength = 0 Then
                                    rtfResults.Cursor = Cursors.Hand
                                End If
                            Else
                                ' Not binds looser than =, so this reads as (a button is held) And
                                ' (text is selected). It switches back to the I-beam when a drag
                                ' starts selecting over a title.
                                If Not e.Button = System.Windows.Forms.MouseButtons.None And rtfResults.SelectionLength > 0 Then
                                    rtfResults.Cursor = Cursors.IBeam
                                End If
                            End If
                        Else
                            If rtfResults.Cursor = Cursors.Hand Then
                                rtfResults.Cursor = Cursors.IBeam
                            End If
                            ' Lines of two characters or fewer are skipped as too short to hold a
                            ' link.
                            If MouseColor.ToArgb() = URLColor.ToArgb() AndAlso Len(.Lines(CurrentLine)) > 2 Then
                                StartCol = rtfResults.GetFirstCharIndexFromLine(Me.CurrentLine)
                                GetCurrentResult(e.Location)
                                ' Stores the screen Y of the line's first character, which fixes
                                ' the link line's vertical position whatever column the pointer is
                                ' on.
                                Me.LinkY = rtfResults.GetPositionFromCharIndex(StartCol).Y

                            End If
                        End If
                    End If
                End If
            End With

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub rtfResults_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtfResults.MouseUp
        Try
            ' Refreshes CurrentResult from the release point first, so the context menu and the
            ' link launch both act on the entry under the pointer.
            GetCurrentResult(e.Location)
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                cmsEntries.Show(rtfResults, e.Location)
            ElseIf rtfResults.Cursor = Cursors.Hand Then
                If CurrentResult.URL <> Nothing Then
                    LaunchResultLink(False)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region "Result Context Menu"

    ''' <summary>
    ''' With no selection, only the current entry is launched. With a selection, LaunchLinks runs
    ''' instead.
    ''' </summary>
    Private Sub tsmOpenLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenLink.Click
        Try
            If rtfResults.SelectionLength = 0 Then
                LaunchResultLink(False)
            Else
                LaunchLinks()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a mailto body from the active tab name and the current entry, or from all selected
    ''' entries, in the same layout as the clipboard copy. Line breaks are written as the
    ''' percent-encoded CR LF pair.
    ''' </summary>
    Private Sub tsmSendSelectedLinkE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSendSelectedLinkE.Click
        Try
            Dim Link As String = ActiveTab & "%0D%0A"
            If rtfResults.SelectionLength = 0 Then
                GetCurrentResult()
                With CurrentResult
                    Link &= .Title & "%0D%0A"
                    For Each sDescr As String In .Desc
                        Link &= sDescr & "%0D%0A"
                    Next
                    Link &= .URL & "%0D%0A%0D%0A"
                End With
            Else
                GetCurrentResults()
                For Each res As Result In CurrentResults
                    With res
                        Link &= .Title & "%0D%0A"
                        For Each sDescr As String In .Desc
                            Link &= sDescr & "%0D%0A"
                        Next
                        Link &= .URL & "%0D%0A%0D%0A"
                    End With
                Next


            End If
            ' Done after the body is built because titles and URLs can contain ampersands, which
            ' would end the body parameter early. For example, a.com/?x=1&y=2 becomes
            ' a.com/?x=1%26y=2.
            Link = Link.Replace("&", "%26")

            ' Process.Start with a mailto URI hands it to the mail handler registered with the
            ' shell, which opens a new message with this subject and body.
            Process.Start("mailto:?subject=Link from SelvaDor&body=" & Link)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Mails the raw selected text. CRLF pairs are encoded before ampersands, so the order of the
    ''' two Replace calls never alters the inserted codes.
    ''' </summary>
    Private Sub tsmSendSelectedTextE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSendSelectedTextE.Click
        Try
            Dim Link As String = rtfResults.SelectedText
            Link = Link.Replace(vbCrLf, "%0D%0A")
            Link = Link.Replace("&", "%26")
            Process.Start("mailto:?subject=Link from SelvaDor&body=" & Link)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmFetchText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFetchText.Click
        Try
            GetExtendedText()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmClearText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClearText.Click
        Try
            ClearExtendedText()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsmTestLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTestLinkE.Click
        Try
            ' Passes True, where the link-opening paths pass False, to LaunchResultLink.
            LaunchResultLink(True)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmAddLinkToScrapBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAddLinkToScrapBookE.Click
        Try
            AddEntryToScrapBook(Nothing)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' FavSource is set to FS_LINK before the folder list opens, so the following favourite step
    ''' treats the result link as the source. BT_EXPLORER selects which browser's favourite folders
    ''' are listed.
    ''' </summary>
    Private Sub tsmAddFavoriteE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmAddFavoriteE.Click
        Try
            FavSource = FavSources.FS_LINK
            ShowFavoriteFolders(BrowserTypes.BT_EXPLORER)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmOpenLinkExplorerE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenLinkExplorerE.Click
        Try
            ' Passes Nothing as the URL, unlike the toolbar button, which passes the embedded
            ' browser's address. The choice of link is left to NewExplorerTab. The other open-link
            ' handlers below follow the same pattern for their browser types.
            NewExplorerTab(Nothing, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmOpenLinkFireFoxE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenLinkFireFoxE.Click
        Try
            NewFireFoxTab(Nothing, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmOpenLinkOperaE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenLinkOperaE.Click
        Try
            NewOperaTab(Nothing, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmOpenLinkFlockE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenLinkFlockE.Click
        Try
            NewFlockTab(Nothing, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub


    Private Sub tsmOpenLinkChromeE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenLinkChromeE.Click
        Try
            NewChromeTab(Nothing, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub


    Private Sub tsmOpenLinkUserE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpenLinkUserE.Click
        Try
            NewUserTab(Nothing, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub


#End Region

#Region "FormMode Menu"

    ''' <summary>
    ''' Labels, menu items and the side-list header all toggle the side list to the opposite of its
    ''' current visibility.
    ''' </summary>
    Private Sub tsmGroupList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblQuickListSimple.DoubleClick, lblQuickListAdv.DoubleClick, tsmGroupList.Click, _
     lblSidelistHeader.DoubleClick, tsmShowQuickList.Click, tsmShowSideList.Click
        Try
            ShowSideList(Not pnlSideList.Visible, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmWinScrapBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmScrapBook.Click
        Try
            ' Toggles from the stored WindowInfo visibility for the scrap book, not from the
            ' form's own Visible property, so the saved state decides the new state.
            Dim ScrapBookInfo As WindowInfo = Data.WindowInfos(WindowIDs.WN_SCRAPBOOK)
            SetScrapbookWindow(Not ScrapBookInfo.Visible)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmToolbarMode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmToolbarMode.Click
        Try
            ' Any running search is stopped before the form switches to the mini toolbar mode.
            StopSearch()
            SetFormMode(FormModes.FM_MINI)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region "Ment Menu Events"


    ''' <summary>
    ''' Has no Handles clause, so it runs only for menu items attached with AddHandler. The item's
    ''' Tag holds the name passed to LoadForm, and items without a Tag do nothing. The sender is
    ''' converted to ToolStripMenuItem before the Try block.
    ''' </summary>
    Private Sub FormLoadClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tsmSender As ToolStripMenuItem = sender
        Dim dsLoadItems As New DataSet
        Try
            If tsmSender.Tag IsNot Nothing Then
                LoadForm(CStr(tsmSender.Tag))
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region "FileMenuEvents"

#Region " OptionsMenuEvents"

    ''' <summary>
    ''' The six flags passed to SetDefaultBrowser are positional, with exactly one True. The True
    ''' position selects the browser, in the same order as these six handlers.
    ''' </summary>
    Private Sub tsmDefaultBrowseExplorer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmDefaultBrowseExplorer.Click
        Try
            SetDefaultBrowser(True, False, False, False, False, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmDefaultBrowseFireFox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmDefaultBrowseFireFox.Click
        Try
            SetDefaultBrowser(False, True, False, False, False, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmDefaultBrowseOpera_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmDefaultBrowseOpera.Click
        Try
            SetDefaultBrowser(False, False, True, False, False, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmDefaultBrowseFlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmDefaultBrowseFlock.Click
        Try
            SetDefaultBrowser(False, False, False, True, False, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub


    Private Sub tsmDefaultBrowseChrome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmDefaultBrowseChrome.Click
        Try
            SetDefaultBrowser(False, False, False, False, True, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub


    Private Sub tsmDefaultBrowseUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmDefaultBrowseUser.Click
        Try
            SetDefaultBrowser(False, False, False, False, False, True)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Only calls SetSearchMode when the mode actually changes, so choosing the current mode again
    ''' does nothing. The three handlers that follow use the same guard.
    ''' </summary>
    Private Sub tsmShowSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowSimple.Click
        Try
            If SearchModeMain <> SearchModes.SM_SIMPLE Then
                SetSearchMode(SearchModes.SM_SIMPLE)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmShowAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowAdvanced.Click
        Try
            If SearchModeMain <> SearchModes.SM_ADVANCED Then
                SetSearchMode(SearchModes.SM_ADVANCED)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmSearchOMatic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSearchOMatic.Click
        Try
            If SearchModeMain <> SearchModes.SM_MATIC Then
                SetSearchMode(SearchModes.SM_MATIC)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmShowHybrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmShowHybrid.Click
        Try
            If SearchModeMain <> SearchModes.SM_HYBRID Then
                SetSearchMode(SearchModes.SM_HYBRID)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#End Region

End Class
