' Loads saved search forms with their remembered inputs and providers, switches the main window
' between its search layouts, and handles the browser pane's status text and right-click link
' menu. LoadForm reads a form's XML into the shared CurrentSearchForm and builds it inside
' pnlSearchForm. It then calls SetSearchMode with the form mode, and only after that fills combo
' boxes from the .mem file and checks providers from the .pvd file, so those steps find the built
' controls. SetSearchMode moves shared controls such as pnlProgress and cboQuickList into
' whichever panel is active. Every link menu item passes the focused element's outer HTML through
' ExtractURL and hands the resulting address to a browser launcher.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Data.Common
Imports System.Runtime.Serialization.Formatters.Binary
Imports SearchTerm = ParseLib.Term

Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

#Region "Form Searches"


    ''' <summary>
    ''' Returns without any change when Dir finds no file at FormName. Every catch in this file
    ''' routes the exception to LogError and carries on, so callers never see a failure.
    ''' </summary>
    Public Sub LoadForm(ByVal FormName As String)
        Dim fds As New DataSet
        Try
            If Dir(FormName) = Nothing Then Exit Sub
            fds.ReadXml(FormName)
            ' CurrentSearchForm is shared state that SetSearchMode and both loaders below read, so
            ' it must be set before any of them runs.
            CurrentSearchForm = SearchForms.DataSetToSearchForm(fds)

            ' The height returned by CreateInternalSearchForm plus an 8-pixel margin sizes the
            ' search panel. The SM_FORM branch of SetSearchMode never sets pnlSearchMain.Height,
            ' so this value is the one it uses to place pnlResultsMain.
            pnlSearchMain.Height = SearchForms.CreateInternalSearchForm(CurrentSearchForm, pnlSearchForm, pnlProgress) + 8
            SetSearchMode(Globals.SearchModes.SM_FORM)
            ' Terms and providers load after the mode switch, because the combo boxes they fill
            ' are the controls built into pnlSearchForm above.
            LoadFormSearchTerms()
            LoadFormSearchProviders()
            fds.Dispose() : fds = Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' Reads "&lt;sFormsPath&gt;&lt;Name&gt;\&lt;Name&gt;.mem". A line starting with "#" names a
    ''' control, and the lines after it become that control's items. For example, "#cboTitle"
    ''' followed by "war" and "peace" clears cboTitle and gives it the items war and peace. Item
    ''' lines that follow a header naming a missing control, or one that is not a ComboBox, are
    ''' dropped because cbo is Nothing.
    ''' </summary>
    Private Sub LoadFormSearchTerms()

        Dim ctl As Control = Nothing
        Dim cbo As ComboBox = Nothing

        Try
            'Load Terms
            Dim MEMName As String = sFormsPath & CurrentSearchForm.Name & "\" & CurrentSearchForm.Name & ".mem"

            If Dir(MEMName) <> Nothing Then
                Dim sr As StreamReader = New StreamReader(MEMName)
                Dim str As String
                Do Until sr.EndOfStream
                    str = sr.ReadLine
                    ' A line of only "#" has length 1, so it is ignored rather than read as a
                    ' header. The control name after "#" is not trimmed, so trailing spaces become
                    ' part of the name passed to FindControl.
                    If (Len(str) > 1) AndAlso (Strings.Left(str, 1) = "#") Then
                        ctl = SearchForms.FindControl(Strings.Right(str, Len(str) - 1), pnlSearchForm)
                        If ctl IsNot Nothing AndAlso TypeOf ctl Is ComboBox Then
                            cbo = CType(ctl, ComboBox)
                            ' Clearing first makes the file's list replace whatever the combo box
                            ' already held instead of adding to it.
                            cbo.Items.Clear()
                        Else
                            cbo = Nothing
                        End If
                    ElseIf (Len(str) > 1) And (Not cbo Is Nothing) Then
                        ' The length test runs before trimming, so "a " (two characters) passes
                        ' and adds "a". A trimmed value is added only when InCbo returns False for
                        ' it.
                        If Not InCbo(cbo, Trim(str)) Then cbo.Items.Add(Trim(str))
                    End If
                Loop

                sr.Close()
                sr.Dispose()

            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' With SearchFile, the provider list is SearchFile plus ".pvd". Without it, the list is the
    ''' .pvd file in the current form's folder. Each line of two or more characters is compared with
    ''' the second column of lvwProviders, and the first row that matches is checked.
    ''' </summary>
    Public Sub LoadFormSearchProviders(Optional ByVal SearchFile As String = Nothing)

        Try
            'Load associated providers
            Dim PVD As String
            Dim li As ListViewItem
            Dim PVDFile As String
            If SearchFile <> Nothing Then
                PVDFile = SearchFile & ".pvd"
            Else
                PVDFile = sFormsPath & CurrentSearchForm.Name & "\" & CurrentSearchForm.Name & ".pvd"
            End If
            ' ShowProviders runs before the file test, so it runs whether or not a .pvd file
            ' exists.
            frmChooseProviders.ShowProviders()
            If Dir(PVDFile) <> Nothing Then
                ' Earlier check marks are cleared only when the file exists. When it is missing,
                ' the list keeps whatever state ShowProviders left.
                For Each li In frmChooseProviders.lvwProviders.CheckedItems
                    li.Checked = False
                Next
                Dim sr As StreamReader = New StreamReader(PVDFile)
                Do Until sr.EndOfStream
                    PVD = sr.ReadLine
                    If Len(PVD) > 1 Then
                        For Each li In frmChooseProviders.lvwProviders.Items
                            ' This is an exact string comparison. A line that matches no provider
                            ' is ignored, and a repeated line only checks the same row again.
                            If li.SubItems(1).Text = PVD Then
                                li.Checked = True
                                Exit For
                            End If
                        Next
                    End If
                Loop
                sr.Close()
                sr.Dispose()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region "Main Form Setup"


    ''' <summary>
    ''' The mode is stored in SearchModeMain before any layout. In every branch the results panel
    ''' sits 24 pixels below the search panel and gets the window height minus the search height
    ''' minus 80. For example, in simple mode with a 600-pixel window, the search panel is 78, the
    ''' results top is 102 and the results height is 600 - 78 - 80 = 442.
    ''' </summary>
    Public Sub SetSearchMode(ByVal NewMode As SearchModes)

        Try

            SearchModeMain = NewMode

            Select Case NewMode
                Case SearchModes.SM_SIMPLE
                    pnlSearchMain.Height = 78
                    pnlResultsMain.Top = pnlSearchMain.Height + 24
                    pnlResultsMain.Height = Me.Height - pnlSearchMain.Height - 80
                    ' HostControl reparents shared controls, so cboQuickList and pnlProgress
                    ' appear only in the panel chosen here.
                    HostControl(cboQuickList, pnlSearchSimple, 108, 50)
                    HostControl(pnlProgress, pnlSearchSimple, 486, 28)
                    pnlSearchSimple.BringToFront()
                    ShowSideList(bSideList, True)
                    Me.Text = "selvaDor"
                    tsmChooseSites.Visible = False
                    tsmGroupList.Visible = True

                Case SearchModes.SM_ADVANCED
                    pnlSearchMain.Height = 158
                    pnlResultsMain.Top = pnlSearchMain.Height + 24
                    pnlResultsMain.Height = Me.Height - pnlSearchMain.Height - 80
                    HostControl(cboQuickList, pnlSearchAdvanced, 311, 126)
                    HostControl(pnlProgress, pnlSearchAdvanced, 482, 122)
                    pnlSearchAdvanced.BringToFront()
                    ShowSideList(bSideList, True)
                    Me.Text = "selvaDor - Advanced Search"
                    tsmChooseSites.Visible = False
                    tsmGroupList.Visible = True
                Case SearchModes.SM_FORM
                    ' Needs a loaded form with a pane at index 1. That pane gives the Find and
                    ' Stop button positions used below.
                    Dim pnl As SearchForms.Pane = CType(CurrentSearchForm.Panes(1), SearchForms.Pane)
                    Me.MinimumSize = New Size(350, Me.MinimumSize.Height)
                    pnlSearchMain.Left = 0
                    pnlSearchMain.Width = Me.Width - 8
                    ' The tab strip width never drops below 120. A 400-pixel window gives Max(120,
                    ' 80) = 120, and a 900-pixel window gives 580.
                    tscSearches.Width = Max(120, Me.Width - 320)
                    pnlResultsMain.Top = pnlSearchMain.Height + 24
                    pnlResultsMain.Left = 0
                    pnlResultsMain.Size = New Size(Me.Width - 8, Me.Height - pnlSearchMain.Height - 80)
                    ' Placing the border label at Height - 1 puts it on the last pixel row of
                    ' pnlSearchForm, so it has to follow the height set by LoadForm.
                    HostControl(lblSearchFormBorder, pnlSearchForm, 0, CShort(pnlSearchForm.Height - 1))
                    HostControl(pnlFindButtonForm, pnlSearchForm, CShort(pnl.FindLoc.X), CShort(pnl.FindLoc.Y))
                    HostControl(pnlProgress, pnlSearchForm, CShort(pnl.StopLoc.X), CShort(pnl.StopLoc.Y))
                    pnlSearchForm.BringToFront()
                    pnlSideList.Visible = False
                    Me.Text = "selvaDor - " & CurrentSearchForm.Name
                    tsmChooseSites.Visible = True
                    tsmGroupList.Visible = False
                    ' The divider is painted for the current tab width before the tab bar is
                    ' rebuilt.
                    PaintDivider(pnlTabDivider, pnlTabs.Width)
                    MakeTabBar()
                Case SearchModes.SM_MATIC
                    Me.MinimumSize = New Size(350, Me.MinimumSize.Height)
                    pnlSearchMain.Left = 0
                    pnlSearchMain.Width = Me.Width - 8
                    pnlSearchMain.Height = 84
                    tscSearches.Width = Max(120, Me.Width - 320)
                    pnlResultsMain.Top = pnlSearchMain.Height + 24
                    pnlResultsMain.Left = 0
                    pnlResultsMain.Size = New Size(Me.Width - 8, Me.Height - pnlSearchMain.Height - 80)
                    HostControl(pnlProgress, pnlSearchMatic, 486, 28)
                    pnlSearchMatic.BringToFront()
                    pnlSideList.Visible = False
                    Me.Text = "selvaDor - Search-O-Matic!"
                    tsmChooseSites.Visible = False
                    tsmGroupList.Visible = False
                    PaintDivider(pnlTabDivider, pnlTabs.Width)
                    MakeTabBar()
                Case SearchModes.SM_HYBRID
                    Me.MinimumSize = New Size(350, Me.MinimumSize.Height)
                    pnlSearchMain.Left = 0
                    pnlSearchMain.Width = Me.Width - 8
                    pnlSearchMain.Height = 159
                    tscSearches.Width = Max(120, Me.Width - 320)
                    pnlResultsMain.Top = pnlSearchMain.Height + 24
                    pnlResultsMain.Left = 0
                    pnlResultsMain.Size = New Size(Me.Width - 8, Me.Height - pnlSearchMain.Height - 80)
                    HostControl(pnlProgress, pnlSearchHybrid, 486, 28)
                    pnlSearchHybrid.BringToFront()
                    pnlSideList.Visible = False
                    Me.Text = "selvaDor - Hybrid Search"
                    tsmChooseSites.Visible = False
                    tsmGroupList.Visible = False
                    PaintDivider(pnlTabDivider, pnlTabs.Width)
                    MakeTabBar()
            End Select

            ' While bInitializing is set, the layout is changed but results, progress bars and the
            ' divider are not refreshed.
            If Not bInitializing Then
                ReformatResults("SetSearchMode", True)
                ResizeResultsMain("SetSearchMode")
                PaintDivider(pnlTabDivider, pnlTabs.Width)
                RefreshAllProgressBars()
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' Assigning Parent moves the control out of its previous container. Location is then relative
    ''' to HostPanel. Callers pass Short values, so the form-mode positions from the pane are cast
    ''' with CShort.
    ''' </summary>
    Private Sub HostControl(ByVal ctlTarget As Control, ByVal HostPanel As Panel, ByVal Left As Short, ByVal Top As Short)
        Try
            ctlTarget.Parent = HostPanel
            ctlTarget.Location = New Point(Left, Top)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The menu item is visible only in form mode, because SetSearchMode hides it in every other
    ''' mode.
    ''' </summary>
    Private Sub tsmChooseSites_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmChooseSites.Click
        Try
            With frmChooseProviders
                .ShowDialog()
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)

        End Try
    End Sub

    ''' <summary>
    ''' The folder tree and both search lists are filled from sSearchesPath before the dialog opens
    ''' modally, so it starts out populated.
    ''' </summary>
    Private Sub tsmSiteRank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSiteRank.Click
        Try

            With frmSiteRank
                ListSearchFolders(sSearchesPath, .tvwFolders)
                .ShowCachedMetaSearches()
                .ShowSavedMetaSearches()
                .ShowDialog()
            End With


        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Init runs each time, before the modal dialog is shown.
    ''' </summary>
    Private Sub tsmScriptBuilder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmScriptBuilder.Click
        Try
            With frmScriptBuilder
                .Init()
                .ShowDialog()
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmSetPageSizes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSetPageSizes.Click


        Dim i As Short
        Try
            ' The page-size pass runs the "Set Page Sizes" group through the normal group
            ' launcher. Each provider's start page is opened with an empty query.
            ' As StartSearch does, the last search is stopped first, its providers and browsers let go.
            StopSearch()
            Dim g As ProviderGroup = FindProviderGroup("Set Page Sizes", Nothing)
            CurrentGroupMain = g
            CurrentGroup = CurrentGroupMain
            ' View-mode switching is disabled while the page-size pass runs. The caret and top
            ' counters are reset so the combined view starts from the first provider.
            tspViewMode.Enabled = False
            tmrGroup.Interval = WebLaunchDelay
            AllProvidersCaret = 0
            AllProvidersTop = 0
            Dim p As Provider
            Dim pge As ProviderGroupEntry
            Dim new_pge As ProviderGroupEntry
            ' At most BrowserLimit providers are queued. With 12 providers and a limit of 8, only
            ' the first 8 are opened. Entries whose provider FindProvider cannot resolve are
            ' skipped but still count toward the limit.
            For i = 1 To Min(CurrentGroup.Providers.Count, BrowserLimit)
                pge = CurrentGroup.Providers(CInt(i))
                p = FindProvider(pge.ProviderName)
                If p IsNot Nothing Then
                    ' The group entry is copied rather than changed, so the "Set Page Sizes" group
                    ' keeps its stored URL while the queued copy gets the start URL.
                    new_pge = New ProviderGroupEntry(pge.ProviderName, pge.URL)
                    new_pge.URL = Search.PrepURL(p.StartURL, "", p)
                    InitProvider(p, new_pge.URL)
                    PendingGroup.Providers.Add(new_pge, new_pge.ProviderName)
                End If
            Next
            ShowSearchActive()
            CreateProviderTabs("SearchSimple", True)
            ' The timer, whose interval is WebLaunchDelay, starts only after every entry is queued
            ' and the provider tabs exist.
            tmrGroup.Start()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmOptions.Click
        Try

            With frmOptions
                .ShowOptions()
                .ShowDialog()
            End With


        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The first true flag wins, in the order Explorer, FireFox, Opera, Flock, Chrome. When none of
    ''' them is true, the user browser is chosen even if User is False. For example, with FireFox
    ''' and Chrome both True, both items are checked but DefaultBrowser becomes BT_FIREFOX.
    ''' </summary>
    Public Sub SetDefaultBrowser(ByVal Explorer As Boolean, ByVal FireFox As Boolean, ByVal Opera As Boolean, ByVal Flock As Boolean, ByVal Chrome As Boolean, ByVal User As Boolean)

        Try

            tsmDefaultBrowseExplorer.Checked = Explorer
            tsmDefaultBrowseFireFox.Checked = FireFox
            tsmDefaultBrowseOpera.Checked = Opera
            tsmDefaultBrowseFlock.Checked = Flock
            tsmDefaultBrowseChrome.Checked = Chrome
            tsmDefaultBrowseUser.Checked = User

            ' The add-favorite items are shown only when Explorer is selected.
            tsmAddFavoriteB.Visible = Explorer
            tsmAddFavoriteE.Visible = Explorer
            If Explorer Then
                DefaultBrowser = BrowserTypes.BT_EXPLORER
                tsmOpenLinkDefault.Text = "Open Link In Internet Explorer"
            ElseIf FireFox Then
                DefaultBrowser = BrowserTypes.BT_FIREFOX
                tsmOpenLinkDefault.Text = "Open Link In FireFox"
            ElseIf Opera Then
                DefaultBrowser = BrowserTypes.BT_OPERA
                tsmOpenLinkDefault.Text = "Open Link In Opera"
            ElseIf Flock Then
                DefaultBrowser = BrowserTypes.BT_FLOCK
                tsmOpenLinkDefault.Text = "Open Link In Flock"
            ElseIf Chrome Then
                DefaultBrowser = BrowserTypes.BT_CHROME
                tsmOpenLinkDefault.Text = "Open Link In Chrome"
            Else
                DefaultBrowser = BrowserTypes.BT_USER
                ' The menu text uses sUserBrowserName as it stands, so it must be set before this
                ' call to read sensibly.
                tsmOpenLinkDefault.Text = "Open Link In " & sUserBrowserName
            End If


        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

#End Region

#Region "Active Browser Control"

    ''' <summary>
    ''' Nothing happens during the hybrid meta phase or on the "All Providers" tab. The browser
    ''' controls are updated only when the sender's Tag equals the current browser's Tag, so
    ''' navigations in background tabs leave the toolbar alone.
    ''' </summary>
    Private Sub ActiveBrowserNavigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs)
        Try
            If Not bHybridMetaPhase Then
                PumpMessages()

                If ActiveTab <> "All Providers" Then
                    Dim wb As WebBrowser = CurrentBrowser()
                    If wb Is Nothing Then
                        Debug.WriteLine("ActiveBrowserNavigated Failed to find browser for " & ActiveTab)
                    Else
                        Dim ab As WebBrowser = CType(sender, WebBrowser)
                        If ab.Tag = wb.Tag Then
                            SetBrowserControls(ab)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The status bar changes only after every provider in ActiveGroup has completed, and never
    ''' during the hybrid meta phase. Like the navigated handler, it reacts only to the browser
    ''' whose Tag matches the current tab's.
    ''' </summary>
    Private Sub ActiveBrowserStatusTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If ActiveGroup.Completed < ActiveGroup.Providers.Count Then Exit Sub

            If bHybridMetaPhase Then Exit Sub

            If ActiveTab <> "All Providers" Then
                Dim wb As WebBrowser = CurrentBrowser()
                If wb Is Nothing Then
                    Debug.WriteLine("ActiveBrowserStatusTextChanged Failed to find browser for " & ActiveTab)
                Else
                    Dim ab As WebBrowser = CType(sender, WebBrowser)
                    If ab.Tag = wb.Tag Then
                        lblStatusBar.Text = ab.StatusText
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "WebBrowser2 Context Menu Click Methods"

    ''' <summary>
    ''' An active element whose outer HTML is longer than 1000 characters disables the link items
    ''' without being parsed. Otherwise the items are enabled only when ExtractURL returns a
    ''' non-empty string; Len of Nothing is 0, so a Nothing result disables them.
    ''' </summary>
    Private Sub cmsBrowser_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsBrowser.Opening
        Try
            Dim wb As WebBrowser = CurrentBrowser()

            If wb Is Nothing Then Exit Sub
            If Len(wb.Document.ActiveElement.OuterHtml.ToString) > 1000 Then
                SetBrowseLinks(False)
            Else
                SetBrowseLinks(Len(ExtractURL(wb.Document.ActiveElement.OuterHtml)) > 0)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Looks for href=" first and falls back to href=' only when there is no double-quoted match,
    ''' then uses the matching quote as the end tag. The search uses text comparison, so HREF also
    ''' matches. Returns Nothing when there is no browser, no href or no closing quote. Positions
    ''' are held as Short, so a match past 32767 characters raises an overflow that is logged and
    ''' yields Nothing.
    ''' </summary>
    Private Function ExtractURL(ByVal HTML As String) As String

        Dim EndTag As String = Chr(34)
        Dim wb As WebBrowser
        Dim pStart As Short
        Dim Result As String
        Dim nPos As Short

        Try
            wb = CurrentBrowser()
            ' The current browser is needed for its address, but without one the function
            ' returns Nothing even when the HTML holds an absolute link.
            If Not wb Is Nothing Then
                pStart = CShort(InStr(HTML, "href=" & EndTag, CompareMethod.Text))

                If pStart = 0 Then
                    EndTag = "'"
                    pStart = CShort(InStr(HTML, "href='", CompareMethod.Text))
                End If

                If pStart <> 0 Then
                    pStart = CShort(pStart + 6)
                    ' pStart + 6 skips the six characters of href=" (or href='), so pStart sits on
                    ' the first URL character. For <a href="/x?a=1&amp;b=2">, href starts at 4 and
                    ' pStart is 10. The closing quote is at 24, so Mid takes 14 characters,
                    ' "/x?a=1&amp;b=2". After the host is prepended and "amp;" removed, the result
                    ' is "<host>/x?a=1&b=2", with no scheme added.
                    nPos = CShort(InStr(pStart, HTML, EndTag, CompareMethod.Text))
                    If nPos > pStart Then
                        Result = Mid(HTML, pStart, nPos - pStart)
                        If Strings.Left(Result, 1) <> "/" Then Result = New Uri(wb.Url, Result).AbsoluteUri
                        If Strings.Left(Result, 1) = "/" Then Result = wb.Url.Host & Result
                        Debug.WriteLine("ExtractURL Bas URL: " & wb.Url.ToString)
                        Debug.WriteLine("ExtractURL Returning: " & Result.Replace("amp;", ""))
                        Return Result.Replace("amp;", "")
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing

    End Function

    ''' <summary>
    ''' The six link items always share the same enabled state.
    ''' </summary>
    Private Sub SetBrowseLinks(ByVal Enabled As Boolean)

        Try
            tsmOpenLinkDefault.Enabled = Enabled
            tsmOpenLinkHere.Enabled = Enabled
            tsmOpenLinkInB.Enabled = Enabled
            tsmTestLinkB.Enabled = Enabled
            tsmAddFavoriteB.Enabled = Enabled
            tsmAddLinkToScrapBookB.Enabled = Enabled
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The extracted link, which may be Nothing, is passed straight to TakeDefaultAction.
    ''' </summary>
    Private Sub tsmOpenLinkDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmOpenLinkDefault.Click
        Try
            Dim wb As WebBrowser = CurrentBrowser()

            If Not wb Is Nothing Then
                TakeDefaultAction(True, ExtractURL(wb.Document.ActiveElement.OuterHtml), False)
            End If
        Catch ex As Exception

            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The link replaces the current page in the same embedded browser.
    ''' </summary>
    Private Sub tsmOpenLinkHere_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmOpenLinkHere.Click
        Try
            Dim ab As WebBrowser = CurrentBrowser()

            If Not ab Is Nothing Then
                ab.Navigate(ExtractURL(ab.Document.ActiveElement.OuterHtml))
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The Explorer, FireFox, Opera, Flock, Chrome and user handlers all follow the same pattern.
    ''' Each extracts the link from the focused element and passes it with False to its own tab
    ''' launcher.
    ''' </summary>
    Private Sub tsmOpenLinkExplorerB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmOpenLinkExplorerB.Click
        Try
            Dim ab As WebBrowser = CurrentBrowser()

            If Not ab Is Nothing Then
                NewExplorerTab(ExtractURL(ab.Document.ActiveElement.OuterHtml), False)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmOpenLinkFireFoxB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmOpenLinkFireFoxB.Click
        Try
            Dim ab As WebBrowser = CurrentBrowser()

            If Not ab Is Nothing Then
                NewFireFoxTab(ExtractURL(ab.Document.ActiveElement.OuterHtml), False)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmOpenLinkOperaB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmOpenLinkOperaB.Click
        Try
            Dim ab As WebBrowser = CurrentBrowser()

            If Not ab Is Nothing Then
                NewOperaTab(ExtractURL(ab.Document.ActiveElement.OuterHtml), False)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmOpenLinkFlockB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmOpenLinkFlockB.Click
        Try
            Dim ab As WebBrowser = CurrentBrowser()

            If Not ab Is Nothing Then
                NewFlockTab(ExtractURL(ab.Document.ActiveElement.OuterHtml), False)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmOpenLinkChromeB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmOpenLinkChromeB.Click
        Try
            Dim ab As WebBrowser = CurrentBrowser()

            If Not ab Is Nothing Then
                NewChromeTab(ExtractURL(ab.Document.ActiveElement.OuterHtml), False)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmOpenLinkUserB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmOpenLinkUserB.Click
        Try
            Dim ab As WebBrowser = CurrentBrowser()

            If Not ab Is Nothing Then
                NewUserTab(ExtractURL(ab.Document.ActiveElement.OuterHtml), False)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' The link is tested as extracted; a Nothing result is passed through unchanged.
    ''' </summary>
    Private Sub tsmTestLinkB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmTestLinkB.Click
        Try
            Dim wb As WebBrowser = CurrentBrowser()

            If Not wb Is Nothing Then
                TestWebLink(ExtractURL(wb.Document.ActiveElement.OuterHtml))
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmSendLinkB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmSendLinkB.Click


        Try

            Dim wb As WebBrowser = CurrentBrowser()


            If Not wb Is Nothing Then
                System.Diagnostics.Process.Start("mailto:?subject=Link from SelvaDor&body=" & ActiveTab & ":%0D%0A" & Uri.EscapeDataString(wb.DocumentTitle) & "%0D%0A" & wb.Url.ToString.Replace("&", "%26"))
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

#End Region

End Class
