' Renders search results into a RichTextBox, brings each provider's pooled web browser to the
' front of the results panel, and runs a scrolling strip of tabs. AllTabs is a 1-based collection
' of every tab, and FirstTab and LastTab bound the window of it that is shown. FindTab looks up
' tabs in InnerTabs, then in OuterTabs, by the name kept in each panel's Tag. Every scroll updates
' FirstTab and then rebuilds the strip with MakeInnerTabs, PaintTabs and MakeProgressBars, in that
' order. Each method passes any exception to LogError and does not raise it.
Option Explicit On

Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Threading
Imports System.Web
Imports ParseLib
Imports UrlLib
Imports Microsoft.Win32

Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

#Region "Form Declarations"

#End Region

#Region "Results Display"

    ''' <summary>
    ''' Appends one result as a title line, wrapped description lines and a URL line, plus a sources
    ''' line when bShowSources is set. Widths come from rtfResults even when RTFTarget is another
    ''' box: single lines are fitted to its width less 28, and the description wraps at its width
    ''' less 32.
    ''' </summary>
    Private Sub AddResultEntryRTF(ByVal Entry As Object, ByVal g As Graphics, ByVal RTFTarget As RichTextBox)

        Try
            AddRTFText(FitString(g, TitleFont, Data.ColValue(Entry, "Title"), rtfResults.Width - 28) + vbCrLf, TitleFont, TitleColor, RTFTarget)
            Dim Desc() As String = BreakString(g, DescFont, Data.ColValue(Entry, "Desc"), rtfResults.Width - 32)
            Dim i As Short
            ' BreakString may return empty pieces, and skipping them keeps blank lines out of the
            ' middle of an entry.
            For i = LBound(Desc) To UBound(Desc)
                If Len(Desc(i)) > 0 Then AddRTFText(Desc(i) + vbCrLf, DescFont, DescColor, RTFTarget)
            Next i
            ' The entry's closing blank line goes after whichever line is last, so every entry
            ' ends with exactly one empty line. Sources gets True as its second argument only when
            ' the ads view is active.
            If bShowSources Then
                AddRTFText(FitString(g, URLFont, Data.ColValue(Entry, "URL"), rtfResults.Width - 28) + vbCrLf, URLFont, URLColor, RTFTarget)
                AddRTFText(FitString(g, SourceFont, Sources(Data.ColValue(Entry, "URL"), ResultView = ResultViews.RV_ADS), rtfResults.Width - 28) + vbCrLf + vbCrLf, SourceFont, SourceColor, RTFTarget)
            Else
                AddRTFText(FitString(g, URLFont, Data.ColValue(Entry, "URL"), rtfResults.Width - 28) + vbCrLf + vbCrLf, URLFont, URLColor, RTFTarget)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub AddRTFText(ByVal Text As String, ByVal Font As Font, ByVal Color As Color, ByVal RTFTarget As RichTextBox)
        Try
            With RTFTarget
                ' Font and color are set before appending so that the new text picks them up. Line
                ' breaks go in as one character, as rtfResults holds them after its Rtf is set.
                .SelectionFont = Font
                .SelectionColor = Color
                .AppendText(Replace(Text, vbCrLf, vbLf))
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

#Region "Web Browser"

    ''' <summary>
    ''' A provider's browser joins pnlResultsMain the first time it is shown and stays there. Later
    ''' calls only bring it to the front over the results text and the other browsers. An unknown
    ''' provider name changes nothing.
    ''' </summary>
    Private Sub ShowProviderBrowser(ByVal Provider As String)

        Try
            Dim b As WebBrowser = ProviderBrowser(Provider)
            If Not (b Is Nothing) Then
                If Not (pnlResultsMain.Controls.Contains(b)) Then
                    pnlResultsMain.Controls.Add(b)
                    b.Dock = DockStyle.Fill
                End If
                b.BringToFront()
                SetBrowserControls(b)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing means plain results are showing, so navigation buttons are disabled and zoom is
    ''' enabled. With a browser it is the reverse, and Back and Forward follow that browser's
    ''' history.
    ''' </summary>
    Private Sub SetBrowserControls(Optional ByVal Browser As WebBrowser = Nothing)
        Try
            If Browser Is Nothing Then
                tsbReload.Enabled = False
                tsbBack.Enabled = False
                tsbForward.Enabled = False
                tsbToBrowser.Enabled = False
                tsbPaster.Enabled = False
                tssZoom.Enabled = True
            Else
                tsbReload.Enabled = True
                tsbBack.Enabled = Browser.CanGoBack
                tsbForward.Enabled = Browser.CanGoForward
                tsbToBrowser.Enabled = True
                tsbPaster.Enabled = True
                tssZoom.Enabled = False
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the active tab's name as a provider name, so it returns Nothing whenever no pooled
    ''' browser carries that name.
    ''' </summary>
    Private Function CurrentBrowser() As WebBrowser
        Try
            CurrentBrowser = ProviderBrowser(ActiveTab)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            CurrentBrowser = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Linear scan of BrowserPool that compares each browser's Tag to the name, ignoring case. The
    ''' first match is returned, and Nothing is returned when nothing matches or an error occurs.
    ''' </summary>
    Private Function ProviderBrowser(ByVal ProviderName As String) As WebBrowser

        Try
            For Each b As BrowserEntry In BrowserPool
                If UCase(b.Browser.Tag) = UCase(ProviderName) Then Return b.Browser
            Next b
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

#End Region

#Region "Tabs Display"

    ''' <summary>
    ''' Hover highlight. The active standard tab is left alone so it keeps its active look. For the
    ''' list and scroll buttons, the third argument is True when the button has nothing to do.
    ''' </summary>
    Private Sub TabPanelMouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            Dim t As Tab = FindTab(sender.tag)
            With t
                Select Case t.TabType
                    Case TabTypes.TT_STD
                        If .Name <> ActiveTab Then PaintTab(t, True, False)
                    Case TabTypes.TT_LIST
                        PaintScrollTab(ListName, True, AllTabs.Count = 0)
                    Case TabTypes.TT_SCROLL_LEFT
                        ' Scroll left is idle when there are no tabs or the window already starts
                        ' at tab 1.
                        PaintScrollTab(ScrollLeftName, True, (AllTabs.Count = 0) Or (FirstTab < 2))
                    Case TabTypes.TT_SCROLL_RIGHT
                        ' Scroll right is idle once the window reaches the last tab, e.g. LastTab
                        ' 5 with 5 tabs.
                        PaintScrollTab(ScrollRightName, True, (AllTabs.Count = 0) Or (LastTab >= AllTabs.Count))
                End Select
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub TabPanelMouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            Dim t As Tab = FindTab(sender.tag)
            With t
                Select Case t.TabType
                    Case TabTypes.TT_STD
                        If .Name <> ActiveTab Then PaintTab(t, False, False)
                        ' The old ToolTip is disposed before a new one is made, so each leave
                        ' leaves exactly one live ToolTip on the tab.
                        If Not (.ToolTip Is Nothing) Then .ToolTip.Dispose()
                        .ToolTip = Nothing
                        .ToolTip = New ToolTip
                        .ToolTip.SetToolTip(.Panel.Controls(0), .Text)
                    Case TabTypes.TT_LIST
                        PaintScrollTab(ListName, False, AllTabs.Count = 0)
                    Case TabTypes.TT_SCROLL_LEFT
                        PaintScrollTab(ScrollLeftName, False, (AllTabs.Count = 0) Or (FirstTab < 2))
                    Case TabTypes.TT_SCROLL_RIGHT
                        PaintScrollTab(ScrollRightName, False, (AllTabs.Count = 0) Or (LastTab >= AllTabs.Count))
                End Select
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Only the left button acts. Scroll buttons move the window one tab, or a whole window when
    ''' Ctrl is held, and then start tmrScrollTab for auto-repeat.
    ''' </summary>
    Private Sub TabPaneMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Dim T As Tab = FindTab(sender.tag)
                With T
                    Select Case T.TabType
                        Case TabTypes.TT_LIST
                            ' The list pops up just below the strip, 2 pixels right of the clicked
                            ' button's left edge, and only when there are at least two tabs.
                            If AllTabs.Count > 1 Then ShowTabList(New Point(pnlTabs.Left + pnlTabsOuter.Left + sender.Left + 2, pnlTabs.Top + pnlTabs.Height))
                        Case TabTypes.TT_SCROLL_LEFT
                            If FirstTab > 1 Then
                                If My.Computer.Keyboard.CtrlKeyDown Then
                                    ' With FirstTab 7 and LastTab 10, 7 - 3 - 1 gives 3, so tabs 3
                                    ' to 6 replace 7 to 10. Max stops the window going below tab
                                    ' 1.
                                    FirstTab = Max(1, FirstTab - (LastTab - FirstTab) - 1)
                                Else
                                    FirstTab -= 1
                                End If
                                MakeInnerTabs()
                                PaintTabs()
                                MakeProgressBars(True)
                                ' TabScrollDir tells tmrScrollTab_Tick which way to keep scrolling
                                ' while the button is held: -1 is left, 1 is right.
                                TabScrollDir = -1
                                tmrScrollTab.Enabled = True
                            End If
                        Case TabTypes.TT_SCROLL_RIGHT
                            If LastTab < AllTabs.Count Then
                                If My.Computer.Keyboard.CtrlKeyDown Then
                                    ' With FirstTab 3, LastTab 6 and 8 tabs, Min(7, 8 - 3) gives
                                    ' 5, so the last page shows tabs 5 to 8 at full width instead
                                    ' of running past the end.
                                    FirstTab = Min(LastTab + 1, AllTabs.Count - (LastTab - FirstTab))
                                Else
                                    FirstTab += 1
                                End If
                                MakeInnerTabs()
                                PaintTabs()
                                MakeProgressBars(True)
                                TabScrollDir = 1
                                tmrScrollTab.Enabled = True
                            End If
                        Case TabTypes.TT_STD
                            If .Name <> ActiveTab Then ChangeActiveTab(T)
                    End Select
                End With
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub TabPaneMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Try
            ' A right click opens the context menu only while a browser is showing. MenuTab
            ' records the clicked tab's name even for list and scroll buttons, though only
            ' standard tabs show the menu.
            If (e.Button = Windows.Forms.MouseButtons.Right) And BrowserShowing() Then
                Dim t As Tab = FindTab(sender.tag)
                MenuTab = t.Name
                With t
                    Select Case t.TabType
                        Case TabTypes.TT_LIST
                        Case TabTypes.TT_SCROLL_LEFT
                        Case TabTypes.TT_SCROLL_RIGHT
                        Case TabTypes.TT_STD
                            cmsTabs.Show(Windows.Forms.Cursor.Position)
                    End Select
                End With
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub ChangeActiveTab(ByVal NewTab As Tab)

        Dim OldTab As Tab = Nothing
        Dim p As Provider
        Dim b As WebBrowser

        Try
            ' While the web find is showing, the current page is navigated to its own URL again
            ' and the flag is cleared before the switch.
            If bWebFindShowing Then
                b = CurrentBrowser()
                If Not (b Is Nothing) Then b.Navigate(b.Url.ToString())
                bWebFindShowing = False
            End If

            pnlSiteCheck.Visible = False
            Dim OldName As String = ActiveTab
            ' ActiveTab changes before the old tab is repainted, so PaintTab draws it as inactive.
            For Each OldTab In InnerTabs
                If OldTab.Name = ActiveTab Then
                    ActiveTab = NewTab.Name
                    PaintTab(OldTab, False, False)
                    Exit For
                End If
            Next OldTab
            ' The leaving tab's caret and first visible character are saved so the position is
            ' kept for when it is shown again. The "All Providers" view stores them in form
            ' fields; any other tab stores them on its Provider.
            If Not (OldTab Is Nothing) Then
                If OldName = "All Providers" Then
                    AllProvidersCaret = rtfResults.SelectionStart
                    AllProvidersTop = rtfResults.GetFirstCharIndexFromLine(GetFirstLineVisible(rtfResults))
                Else
                    p = FindProvider(OldName)
                    If Not (p Is Nothing) Then
                        p.Caret = rtfResults.SelectionStart
                        p.TopLine = rtfResults.GetFirstCharIndexFromLine(GetFirstLineVisible(rtfResults))
                    End If
                End If
            End If
            ' Set again because the loop sets ActiveTab only when the old tab is among InnerTabs.
            ActiveTab = NewTab.Name
            ShowResults("ChangeActiveTab")
            PaintTab(NewTab, False, False)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' NewTabNumber is a 1-based index into AllTabs. The old tab is repainted only if AllTabs still
    ''' has a key with its name, which is not the case just after RemoveTab has taken it out.
    ''' </summary>
    Private Sub ChangeActiveTab(ByVal NewTabNumber As Short)

        Dim Item As Tab
        Dim NewTab As Tab

        Try
            NewTab = AllTabs(NewTabNumber)
            For Each Item In InnerTabs
                If Item.Name = ActiveTab Then
                    ActiveTab = NewTab.Name
                    If AllTabs.Contains(Item.Name) Then
                        PaintTab(Item, False, False)
                    End If
                    Exit For
                End If
            Next Item
            ActiveTab = NewTab.Name
            ShowResults("ChangeActiveTab (by Number)")
            PaintTab(NewTab, False, False)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Stopping the timer ends auto-repeat. Resetting the interval to 500 gives the next press a
    ''' 500 ms delay before repeats, which then tick every 200 ms.
    ''' </summary>
    Private Sub ScrollTabMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim T As Tab

        Try
            T = FindTab(sender.tag)
            With T
                Select Case T.TabType
                    Case TabTypes.TT_SCROLL_LEFT
                        tmrScrollTab.Enabled = False
                        tmrScrollTab.Interval = 500
                    Case TabTypes.TT_SCROLL_RIGHT
                        tmrScrollTab.Enabled = False
                        tmrScrollTab.Interval = 500
                End Select
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Each tick moves the window one tab in TabScrollDir. When the window reaches either end, the
    ''' timer stops and its 500 ms first delay is restored.
    ''' </summary>
    Private Sub tmrScrollTab_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrScrollTab.Tick
        Try
            If True Then
                tmrScrollTab.Interval = 200
                If TabScrollDir = -1 Then
                    If FirstTab > 1 Then
                        FirstTab -= 1
                        MakeInnerTabs()
                        PaintTabs()
                        MakeProgressBars(True)
                    Else
                        tmrScrollTab.Enabled = False
                        tmrScrollTab.Interval = 500
                    End If
                Else
                    If LastTab < AllTabs.Count Then
                        FirstTab += 1
                        MakeInnerTabs()
                        PaintTabs()
                        MakeProgressBars(True)
                    Else
                        tmrScrollTab.Enabled = False
                        tmrScrollTab.Interval = 500
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Paints InnerTabs(1) as active, but does not call ShowResults.
    ''' </summary>
    Private Sub SetFirstTabActive()

        Try
            If InnerTabs.Count > 0 Then
                Dim T As Tab = InnerTabs(1)
                ActiveTab = T.Name
                PaintTab(T, False, False)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' RemoveTab also picks the new active tab. The strip is then rebuilt in the order used
    ''' elsewhere, except that progress bars come before painting here.
    ''' </summary>
    Private Sub CloseTab(ByVal Name As String)

        Try
            RemoveTab(Name)
            MakeInnerTabs()
            MakeProgressBars(True)
            PaintTabs()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    ''' <summary>
    ''' After removing position i, the tab that slides into i becomes active, even if a different
    ''' tab was active before. If the last tab was removed, the new last tab becomes active. For
    ''' example, removing tab 4 of 4 leaves 3 tabs and activates tab 3.
    ''' </summary>
    Private Sub RemoveTab(ByVal Name As String)
        Dim i As Short
        Dim T As Tab
        Try
            For i = 1 To AllTabs.Count
                T = AllTabs(i)
                If T.Name = Name Then
                    AllTabs.Remove(i)
                    If AllTabs.Count >= i Then ChangeActiveTab(i) Else ChangeActiveTab(CShort(AllTabs.Count))
                    Exit For
                End If
            Next i
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Shown tabs are searched before the list and scroll buttons. Nothing is returned when neither
    ''' collection has the name.
    ''' </summary>
    Private Function FindTab(ByVal Name As String) As Tab

        Dim T As Tab

        Try
            For Each T In InnerTabs
                If T.Name = Name Then Return T
            Next T
            For Each T In OuterTabs
                If T.Name = Name Then Return T
            Next T
            Return Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same name search, but over a collection the caller chooses.
    ''' </summary>
    Private Function FindTab(ByVal Name As String, ByVal Tabs As Collection) As Tab

        Dim T As Tab

        Try
            For Each T In Tabs
                If T.Name = Name Then Return T
            Next T
            Return Nothing
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' On an error the function falls through and returns 0, the default for Short.
    ''' </summary>
    Private Function ActiveTabNumber() As Short
        Try
            Return TabNumber(ActiveTab)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Function

    ''' <summary>
    ''' Returns the 1-based position in AllTabs, or -1 when no tab has that name.
    ''' </summary>
    Private Function TabNumber(ByVal TabName As String) As Short
        Dim i As Short
        Dim T As Tab

        Try
            For i = 1 To AllTabs.Count
                T = AllTabs(i)
                If T.Name = TabName Then Return i
            Next i
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return -1
    End Function

#End Region

End Class
