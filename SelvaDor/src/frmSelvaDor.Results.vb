' Opens result URLs in external browsers and renders search results for the active provider tab
' into rich text boxes. Every browser launcher follows one pattern: it falls back to CurrentResult
' when no URL is given, normalizes the URL with FixURL, quotes it with QuoteURL, starts the
' process and raises TopMost, which tmrTopMostEnd later lowers. Result display starts in
' CreateProviderTabs, which fills AllTabs and rebuilds the tab bar. ShowResults or ReformatResults
' then pick BuildAllProvidersResults or BuildMetaProviderResults by ActiveTab. Those render into
' the off-screen rtfShadow, and ShowRTFResults copies its RTF into rtfResults at ResultsZoom. All
' methods except QuoteURL log exceptions through LogError instead of rethrowing.
Option Explicit On

Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

#Region "Code"

#Region "Browsers"

    ''' <summary>
    ''' Puts the tab switch before the quoted URL. With FromMini True the reset timer is not
    ''' started, so TopMost stays set until something else clears it.
    ''' </summary>
    Private Sub NewFireFoxTab(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Dim oException As Exception

        Try

            TopMost = True 'may loose focus otherwise

            ' In VB, comparing a string with Nothing treats Nothing as empty, so an empty argument
            ' also falls back to the current result's URL.
            If URL = Nothing Then URL = FixURL(CurrentResult.URL)

            ' An empty URL, or the Nothing that FixURL returns after an error, skips the launch
            ' and the timer.
            If URL <> Nothing Then
                ' The folder path is joined directly to the executable name, so sFireFoxPath must
                ' be empty or end with a directory separator.
                Process.Start(sFireFoxPath & "firefox.exe", "-new-tab " & QuoteURL(URL))
                ' The timer tick clears TopMost again after the browser has had its interval to
                ' open.
                If FromMini = False Then tmrTopMostEnd.Enabled = True
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub
    ''' <summary>
    ''' Same steps as NewFireFoxTab, but the command line carries the new-window switch instead of
    ''' the tab switch.
    ''' </summary>
    Private Sub NewFireFoxWindow(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Dim oException As Exception

        Try

            TopMost = True 'may loose focus otherwise

            If URL = Nothing Then URL = FixURL(CurrentResult.URL)

            If URL <> Nothing Then
                Process.Start(sFireFoxPath & "firefox.exe", "-new-window " & QuoteURL(URL))
                If FromMini = False Then tmrTopMostEnd.Enabled = True
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub
    ''' <summary>
    ''' No switch is passed, only the quoted URL, so the browser's own setting decides whether a tab
    ''' or a window opens.
    ''' </summary>
    Private Sub NewOperaTab(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Dim oException As Exception

        Try

            TopMost = True

            If URL = Nothing Then URL = FixURL(CurrentResult.URL)

            If URL <> Nothing Then
                Process.Start(sOperaPath & "opera.exe", QuoteURL(URL))
                If FromMini = False Then tmrTopMostEnd.Enabled = True
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub
    ''' <summary>
    ''' Same steps as NewOperaTab, with a new-window switch placed before the quoted URL.
    ''' </summary>
    Private Sub NewOperaWindow(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Dim oException As Exception

        Try

            TopMost = True 'may loose focus otherwise

            If URL = Nothing Then URL = FixURL(CurrentResult.URL)

            If URL <> Nothing Then
                Process.Start(sOperaPath & "opera.exe", "-newwindow " & QuoteURL(URL))
                If FromMini = False Then tmrTopMostEnd.Enabled = True
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub
    ''' <summary>
    ''' Passes only the quoted URL; the executable name is appended to sFlockPath, which must be
    ''' empty or end with a separator.
    ''' </summary>
    Private Sub NewFlockTab(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Dim oException As Exception

        Try

            TopMost = True

            If URL = Nothing Then URL = FixURL(CurrentResult.URL)

            If URL <> Nothing Then
                Process.Start(sFlockPath & "flock.exe", QuoteURL(URL))
                If FromMini = False Then tmrTopMostEnd.Enabled = True
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub
    ''' <summary>
    ''' Builds the same command line as NewFlockTab: executable path plus the quoted URL.
    ''' </summary>
    Private Sub NewFlockWindow(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Dim oException As Exception

        Try

            TopMost = True 'may loose focus otherwise

            If URL = Nothing Then URL = FixURL(CurrentResult.URL)

            If URL <> Nothing Then
                Process.Start(sFlockPath & "flock.exe", QuoteURL(URL))
                If FromMini = False Then tmrTopMostEnd.Enabled = True
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub
    ''' <summary>
    ''' Passes only the quoted URL, so the browser decides how the page opens; sChromePath must be
    ''' empty or end with a separator.
    ''' </summary>
    Private Sub NewChromeTab(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Dim oException As Exception

        Try

            TopMost = True 'may loose focus otherwise

            If URL = Nothing Then URL = FixURL(CurrentResult.URL)

            If URL <> Nothing Then
                Process.Start(sChromePath & "chrome.exe", QuoteURL(URL))
                If FromMini = False Then tmrTopMostEnd.Enabled = True
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub
    ''' <summary>
    ''' Builds the same command line as NewChromeTab.
    ''' </summary>
    Private Sub NewChromeWindow(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Dim oException As Exception

        Try

            TopMost = True 'may loose focus otherwise

            If URL = Nothing Then URL = FixURL(CurrentResult.URL)

            If URL <> Nothing Then
                Process.Start(sChromePath & "chrome.exe", QuoteURL(URL))
                If FromMini = False Then tmrTopMostEnd.Enabled = True
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub
    ''' <summary>
    ''' Launches the user-configured executable in sUserBrowser. Whatever switches the user
    ''' configured are placed before the URL.
    ''' </summary>
    Private Sub NewUserTab(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Dim oException As Exception

        Try

            TopMost = True 'may loose focus otherwise

            If URL = Nothing Then URL = FixURL(CurrentResult.URL)

            If URL <> Nothing Then
                Process.Start(sUserBrowser, sUserBrowserArgs & QuoteURL(URL))
                If FromMini = False Then tmrTopMostEnd.Enabled = True
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Sends the same command as NewUserTab; any tab or window choice comes from sUserBrowserArgs
    ''' alone.
    ''' </summary>
    Private Sub NewUserWindow(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Dim oException As Exception

        Try

            TopMost = True 'may loose focus otherwise

            If URL = Nothing Then URL = FixURL(CurrentResult.URL)

            If URL <> Nothing Then
                Process.Start(sUserBrowser, sUserBrowserArgs & QuoteURL(URL))
                If FromMini = False Then tmrTopMostEnd.Enabled = True
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub
    Private Function FixURL(ByVal URL As String) As String
        Dim oException As Exception

        Try

            ' Nothing, empty and whitespace-only input come back unchanged, since Len and Trim
            ' both accept Nothing.
            If Len(Trim(URL)) = 0 Then Return URL

            ' Replace any spaces in the URL with + because = url space (" ") is an invalid character (http://msdn2.microsoft.com/en-us/vstudio/ms415416(VS.80).aspx)
            URL = URL.Replace(" ", "+")

            ' InStr is 1-based and returns 0 when not found. The search is a substring test, so
            ' "http" appearing later in the text, such as in a query, also suppresses the prefix.
            If InStr(1, URL, "http", CompareMethod.Text) = 0 Then
                Return "http://" & URL
            Else
                Return URL
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

            ' Returning Nothing makes every launcher skip starting a process.
            Return Nothing

        End Try

    End Function

    ' Wraps the URL in quotes so it is passed to the browser as a single argument
    Private Function QuoteURL(ByVal URL As String) As String
        ' Nothing passes straight through, so the launchers' Nothing checks keep working.
        If URL Is Nothing Then Return URL
        ' Embedded double quotes become %22 so they cannot close the argument early. For example,
        ' a"b becomes "a%22b".
        Return """" & URL.Replace("""", "%22") & """"
    End Function

#End Region

    ''' <summary>
    ''' One-shot handler: it disables itself first so it fires only once per launch, then drops the
    ''' TopMost that a launcher raised.
    ''' </summary>
    Private Sub tmrTopMostEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTopMostEnd.Tick

        Dim oException As Exception

        Try
            tmrTopMostEnd.Enabled = False
            Me.TopMost = False
        Catch ex As Exception
            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' SelectedIndex is -1 when the selection is cleared; the guard keeps FillAdvancedCombos from
    ''' receiving a missing item.
    ''' </summary>
    Private Sub cboQuickList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboQuickList.SelectedIndexChanged

        Dim oException As Exception

        Try

            If cboQuickList.SelectedIndex > -1 Then FillAdvancedCombos(cboQuickList.SelectedItem)

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub

#Region "Results"

#Region "Results - Providers"

    ''' <summary>
    ''' Rebuilds AllTabs from CurrentGroupMain, then regenerates the dependent UI in a fixed order:
    ''' inner tabs, tab bar, optional activation, progress bars and painting. Caller is used only in
    ''' the debug trace.
    ''' </summary>
    Private Sub CreateProviderTabs(ByVal Caller As String, Optional ByVal SetFirstActive As Boolean = True)

        Dim oException As Exception, oProv As Provider
        Dim iCnt As Short, iMax As Short, iValidCnt As Short
        Dim CurGrpEntry As ProviderGroupEntry

        Try

            Debug.WriteLine("CreateProviderTabs called by " & Caller)

            ' Clearing first means a Nothing group ends with an empty tab bar rather than stale
            ' tabs.
            AllTabs.Clear()

            'did we pass a legit provider group?
            If CurrentGroupMain IsNot Nothing Then

                'When not in form mode, add all providers tab
                If Not SearchModeMain = SearchModes.SM_FORM Then

                    ' The "All Providers" tab is added only outside form mode and only when at
                    ' least two entries resolve to providers with a parser. For example, with
                    ' entries A (parser), B (parser) and C (site), the count reaches 2 at B, the
                    ' tab is added and the loop exits.
                    iValidCnt = 0 'keep track of "real" providers, not sites, buttons, etc
                    For Each CurGrpEntry In CurrentGroupMain.Providers
                        oProv = FindProvider(CurGrpEntry.ProviderName)
                        If oProv IsNot Nothing AndAlso oProv.Parser <> Nothing Then
                            iValidCnt += 1
                            If iValidCnt > 1 Then 'last one for a group is always html/sites
                                ' The key "All Providers" is the exact string that ShowResults,
                                ' ReformatResults and ShowRTFResults compare ActiveTab against.
                                AllTabs.Add(New Tab("All Providers", "All Providers"), "All Providers")
                                Exit For
                            End If
                        End If
                    Next

                End If

                'add on to all tabs
                iMax = Min(CurrentGroupMain.Providers.Count, BrowserLimit)
                ' Providers is indexed from 1, and the tab count is capped at BrowserLimit. For
                ' example, five entries with a limit of 3 give tabs for the first three entries
                ' only, after any "All Providers" tab.
                For iCnt = 1 To iMax
                    CurGrpEntry = DirectCast(CurrentGroupMain.Providers.Item(iCnt), ProviderGroupEntry)
                    ' Each tab is keyed and titled by provider name; FindProvider(ActiveTab) later
                    ' relies on this.
                    AllTabs.Add(New Tab(CurGrpEntry.ProviderName, CurGrpEntry.ProviderName), CurGrpEntry.ProviderName)
                Next

            End If

            MakeInnerTabs()
            MakeTabBar()

            ' Passing False leaves ActiveTab as it was, so a rebuild can keep the user's current
            ' tab.
            If SetFirstActive = True Then SetFirstTabActive()

            MakeProgressBars(False)
            PaintTabs()

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Runs the same UI regeneration as CreateProviderTabs on an empty AllTabs, with no tab
    ''' activation.
    ''' </summary>
    Private Sub ClearProviderTabs(ByVal Caller As String)

        Dim oException As Exception

        Try

            Debug.WriteLine("ClearProviderTabs called by " & Caller)

            AllTabs.Clear()
            MakeInnerTabs()
            MakeTabBar()
            MakeProgressBars(False)
            PaintTabs()

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Chooses the view for ActiveTab: blended results, a site's browser page, the provider's error
    ''' panel, or the provider's own results as rich text or as a web page.
    ''' </summary>
    Public Sub ShowResults(ByVal Caller As String)

        Dim iResults As Short = 0
        Dim oProv As Provider, oException As Exception

        Try

            Debug.WriteLine("ShowResults called by " & Caller & " - Tab is " & ActiveTab)

            pnlError.Visible = False

            ' Renders nothing unless ActiveTab names a key that is still in AllTabs, for example
            ' after the tabs have been rebuilt.
            If AllTabs.Count = 0 OrElse ActiveTab = Nothing OrElse Not AllTabs.Contains(ActiveTab) Then Exit Sub

            If ActiveTab = "All Providers" Then

                BuildAllProvidersResults("ShowResults")
                SetBrowserControls(Nothing)
                rtfResults.BringToFront()
                rtfResults.Focus()

            Else

                ' Tab keys are provider names, so the active tab resolves directly to its
                ' provider.
                oProv = FindProvider(ActiveTab)

                If oProv Is Nothing Then

                    Debug.WriteLine("ShowResults - Can't find provider: " & ActiveTab)
                    Exit Sub

                ElseIf oProv.Parser = Nothing Then

                    'this is a site
                    ShowProviderBrowser(oProv.Name)

                ElseIf oProv.ErrorText <> Nothing Then

                    ' A provider error replaces its results; pnlError was hidden at the start, so
                    ' it shows only in this case.
                    txtErrorMessage.Text = oProv.ErrorText
                    pnlError.Visible = True

                Else

                    ' Renders the provider's results into rtfShadow and rtfResults before choosing
                    ' which control to show.
                    BuildMetaProviderResults(Caller, ActiveTab)

                    ' While the site-check browser is visible, the control in front is left
                    ' unchanged.
                    If Not wbSiteCheck.Visible Then

                        ' In web view, even a parsed provider is shown as its page in the browser
                        ' instead of as rich text.
                        If ResultView = ResultViews.RV_WEB Then
                            ShowProviderBrowser(oProv.Name)
                        Else
                            SetBrowserControls(Nothing)
                            rtfResults.BringToFront()
                            rtfResults.Focus()
                        End If
                    End If

                End If
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Re-renders the active tab in place, for example after a width or format change, without
    ''' changing which control is in front.
    ''' </summary>
    Public Sub ReformatResults(ByVal Caller As String, ByVal PreservePosition As Boolean)

        Dim iResults As Short = 0, oException As Exception

        Try

            If ActiveTab = Nothing Then
                Debug.WriteLine("ReformatResults called by " & Caller & " - No Active Tab, exiting")
                Exit Sub
            End If

            Debug.WriteLine("ReformatResults called by " & Caller & " - Tab is " & ActiveTab & ", rtf width = " & rtfResults.Width)


            ' Saves the caret and the character index of the first visible line into the All
            ' Providers fields; only BuildAllProvidersResults restores them.
            If PreservePosition Then
                AllProvidersCaret = rtfResults.SelectionStart
                ' Converting the first visible line to a character index lets the restore scroll
                ' back through SelectionStart and ScrollToCaret.
                AllProvidersTop = rtfResults.GetFirstCharIndexFromLine(GetFirstLineVisible(rtfResults))
            End If

            If AllTabs.Count = 0 OrElse ActiveTab = Nothing OrElse Not AllTabs.Contains(ActiveTab) Then Exit Sub

            If ActiveTab = "All Providers" Then
                BuildAllProvidersResults("ReformatResults")
            Else
                ' The tab's Text was set to the provider name in CreateProviderTabs, so it serves
                ' as the provider key here.
                BuildMetaProviderResults(Caller, AllTabs.Item(ActiveTab).Text)
            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Renders blended rows in view order into rtfShadow, capped at ResultLimitTotal. Ad rows come
    ''' from dvAdLinkRank and other rows from dvLinkRank. A Graphics object from rtfResults is
    ''' passed to AddResultEntryRTF for each entry.
    ''' </summary>
    Private Sub BuildAllProvidersResults(ByVal Caller As String)

        Dim oRV As DataRowView, oG As Graphics, oException As Exception
        Dim iLE As Short, iCnt As Short

        Try

            Debug.WriteLine("BuildAllProvidersResults called by " & Caller & ", rtf width = " & rtfResults.Width)

            ' Nothing is rendered, and the status bar is not updated, until dvLinkRank exists.
            If dvLinkRank IsNot Nothing Then

                rtfShadow.Clear()
                oG = rtfResults.CreateGraphics

                If ResultView = ResultViews.RV_ADS Then

                    ' iLE is the last index to render. For example, a limit of 50 with 30 rows
                    ' gives 29; with no rows it is -1 and the loop does not run.
                    iLE = Min(ResultLimitTotal, dvAdLinkRank.Count) - 1
                    For iCnt = 0 To iLE
                        oRV = dvAdLinkRank.Item(iCnt)
                        AddResultEntryRTF(oRV, oG, rtfShadow)
                    Next

                Else

                    iLE = Min(ResultLimitTotal, dvLinkRank.Count) - 1
                    For iCnt = 0 To iLE
                        oRV = dvLinkRank.Item(iCnt)
                        AddResultEntryRTF(oRV, oG, rtfShadow)
                    Next

                End If

                ' The status counts all rows in the chosen view. For example, 120 rows with a
                ' limit of 50 reads "120 blended results, 50 displayed".
                Dim iTotal As Integer = If(ResultView = ResultViews.RV_ADS, dvAdLinkRank.Count, dvLinkRank.Count)
                lblStatusBar.Text = iTotal & " blended results"
                If ResultLimitTotal < iTotal Then lblStatusBar.Text &= ", " & Min(ResultLimitTotal, iTotal) & " displayed"

                ' The Graphics object holds a device context for rtfResults, so it is released
                ' once measuring is done.
                oG.Dispose()

                rtfResults.Clear()

                rtfResults.BackColor = SafeBackgroundColor(BackgroundColor)

                rtfResults.Rtf = rtfShadow.Rtf

                ' ShowRTFResults reloads rtfResults from rtfShadow and applies ResultsZoom when it
                ' is not 1.
                ShowRTFResults("BuildAllProvidersResults")

                Debug.WriteLine("Restoring AllProvidersTop: " & AllProvidersTop)
                ' Scrolls so the saved top character is visible, then moves the caret to its saved
                ' position without scrolling again.
                rtfResults.SelectionStart = AllProvidersTop
                rtfResults.ScrollToCaret()

                rtfResults.SelectionStart = AllProvidersCaret

            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Lists one provider's results. Its rows are found by provider name in dvPLinkProvider (or the
    ''' ad variant), and each row's URL is looked up in the URL view. The first match is rendered,
    ''' so entries carry the full data of the blended row. RTFTarget defaults to rtfShadow.
    ''' </summary>
    Private Sub BuildMetaProviderResults(ByVal Caller As String, ByVal ProviderName As String, Optional ByVal RTFTarget As RichTextBox = Nothing)

        Dim oRV As DataRowView, oG As Graphics, oException As Exception
        Dim oTmpRVColl As DataRowView(), oProvRV As DataRowView(), oItem As Object
        Dim oProv As Provider, iCnt As Integer

        Try

            Debug.WriteLine("BuildMetaProviderResults called by " & Caller & " - " & ProviderName & ", rtf width = " & rtfResults.Width)

            oProv = FindProvider(ProviderName)
            If oProv IsNot Nothing Then

                If RTFTarget Is Nothing Then RTFTarget = rtfShadow
                RTFTarget.Clear()
                RTFTarget.BackColor = SafeBackgroundColor(BackgroundColor)

                oG = RTFTarget.CreateGraphics

                If ResultView = ResultViews.RV_ADS Then

                    ' FindRows searches on the view's sort key, so this view must be sorted by
                    ' provider name. If the view is Nothing, oProvRV stays Nothing and no entries
                    ' or count are produced.
                    If dvAdPLinkProvider IsNot Nothing Then oProvRV = dvAdPLinkProvider.FindRows(ProviderName)

                Else

                    If dvPLinkProvider IsNot Nothing Then oProvRV = dvPLinkProvider.FindRows(ProviderName)

                End If

                If oProvRV IsNot Nothing Then
                    For Each oItem In oProvRV

                        oRV = DirectCast(oItem, DataRowView)

                        If ResultView = ResultViews.RV_ADS Then
                            oTmpRVColl = dvAdLinkURL.FindRows(oRV.Item("URL"))
                        Else
                            oTmpRVColl = dvLinkURL.FindRows(oRV.Item("URL"))
                        End If
                        ' UBound of -1 means no row has that URL, so the entry is skipped.
                        If UBound(oTmpRVColl) <> -1 Then AddResultEntryRTF(oTmpRVColl(0), oG, RTFTarget)

                    Next

                    ' The count is the number of provider rows, including any skipped for lack of
                    ' a URL match.
                    lblStatusBar.Text = (UBound(oProvRV) + 1) & " Results"

                End If

                oG.Dispose()
                oG = Nothing

                ' ShowRTFResults always copies from rtfShadow, so output built into another
                ' RTFTarget does not reach rtfResults through this call.
                ShowRTFResults("BuildMetaProviderResults")

                ' Restores this provider's own scroll position and caret, kept on the Provider
                ' object separately from the All Providers position.
                rtfResults.SelectionStart = oProv.TopLine
                rtfResults.ScrollToCaret()
                rtfResults.SelectionStart = oProv.Caret

            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Copies the rendered rtfShadow into the visible rtfResults, applying ResultsZoom and bringing
    ''' the rich text boxes forward when needed.
    ''' </summary>
    Private Sub ShowRTFResults(ByVal Caller As String)

        Dim oProv As Provider, bIsAdvancedRTF As Boolean = False, oException As Exception

        Try

            Debug.WriteLine("ShowRTFResults called by " & Caller)

            If AllTabs.Count = 0 OrElse ActiveTab = Nothing OrElse Not AllTabs.Contains(ActiveTab) Then

                Debug.WriteLine("ShowRTFResults - nothing to do!")
                Exit Sub

            End If

            oProv = FindProvider(ActiveTab)

            If ActiveTab <> "All Providers" And oProv Is Nothing Then

                Debug.WriteLine("ShowRTFResults - not All Providers, can't find provider: " & ActiveTab)
                Exit Sub

            End If

            rtfResults.SelectionLength = 0 'Mono fails to draw a selection kept through the text loads below
            ' At zoom 1 a plain copy is enough, and the z-order is left unchanged.
            If ResultsZoom = 1 Then

                rtfResults.Clear()
                rtfResults.BackColor = SafeBackgroundColor(BackgroundColor)
                rtfResults.Rtf = rtfShadow.Rtf

            Else

                ' A site, or any provider in web view, is shown in the browser; for these the rich
                ' text boxes are kept from being brought in front of it.
                bIsAdvancedRTF = (ActiveTab <> "All Providers" AndAlso (oProv.Parser = Nothing Or ResultView = ResultViews.RV_WEB))

                ' Zoom is set on rtfShadow both through MSSetZoom and directly before its RTF is
                ' copied.
                MSSetZoom(ResultsZoom, rtfShadow)
                rtfShadow.ZoomFactor = ResultsZoom

                If Not bIsAdvancedRTF Then rtfShadow.BringToFront()

                rtfResults.Rtf = rtfShadow.Rtf
                MSSetZoom(ResultsZoom, rtfResults)
                rtfResults.ZoomFactor = ResultsZoom 'does not appear to be preserved through rtf load

                If Not bIsAdvancedRTF Then rtfResults.BringToFront()

            End If

        Catch ex As Exception

            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub

    ''' <summary>
    ''' Applies the zoom to Target and also stores it in ResultsZoom, so later renders reuse the
    ''' same zoom. A value outside the range that RichTextBox accepts throws, and the exception is
    ''' logged.
    ''' </summary>
    Private Sub MSSetZoom(ByVal ZoomFactor As Single, ByVal Target As RichTextBox)

        Dim oException As Exception, sngZoom As Single

        Try

            sngZoom = Target.ZoomFactor
            ResultsZoom = ZoomFactor

            Target.ZoomFactor = ZoomFactor

        Catch ex As Exception
            oException = ex
            LogError(oException, Nothing, Nothing)

        End Try

    End Sub

#End Region

#End Region

#End Region

End Class
