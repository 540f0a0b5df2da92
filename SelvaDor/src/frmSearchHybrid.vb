' Drives a two-stage hybrid search from a hand-painted form that is dragged by its body. The Find
' button checks the category, meta group and target, stops any running search and calls
' SearchHybridMetaPhase. That method queues one entry per known provider of CurrentGroup in
' ActiveGroup.Providers, each with a URL prepared for the target. tmrGroup then launches one entry
' per tick: in a pooled WebBrowser when ActiveGroup is a meta group, or in an external browser
' otherwise. Meanwhile tmrTimeOut counts ticks per provider and wraps up those that run too long.
' SearchHybridWebPhase queues the same way for a given web group, and GroupIndex,
' bHybridMetaPhase, ActiveGroup and BrowserPool carry state between these steps.
#Region " Imports "

Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb 'Microsoft.Jet.OLEDB.4.0 
Imports ParseLib
Imports UrlLib

#End Region

Public Class frmSearchHybrid

#Region " Declarations "

    Public BaseHeight As Short
    Public ShowProviders As Boolean = False
    Private MenuCombo As ComboBox

    ''' <summary>
    ''' Drag state: the mouse's screen position and the form's Left/Top are captured at mouse-down,
    ''' so each move can offset the form by how far the pointer has travelled since then.
    ''' </summary>
    Private bMoving As Boolean = False
    Private xStart As Short
    Private yStart As Short
    Private LeftStart As Short
    Private TopStart As Short

    ''' <summary>
    ''' Backing bitmaps for pbTop and pbBottom. They are created in Load and painted by PaintTop and
    ''' PaintBottom, which draw into whatever image the picture box holds.
    ''' </summary>
    Private i1 As Bitmap
    Private i2 As Bitmap

    ''' <summary>
    ''' Counts how many ActiveGroup entries tmrGroup has launched. It is reset to 0 before each
    ''' phase and compared with the entry count to stop the timer.
    ''' </summary>
    Private GroupIndex As Short
    Private GroupTarget As String

#End Region

#Region " Populate Controls "

    ''' <summary>
    ''' Refills cboHybridMeta with only the meta groups from MyProviderGroups. With SaveIndex, the
    ''' previously selected group object is offered back as the selection after the refill, so a
    ''' match depends on that object still being among the meta groups just added.
    ''' </summary>
    Public Sub ShowHybridMetaGroups(Optional ByVal SaveIndex As Boolean = False)
        'An index of -1 indicates no selection.

        Dim pgeSaved As ProviderGroup = Nothing

        Try

            ' Captured before Clear, which empties the list and drops the selection.
            If SaveIndex Then pgeSaved = DirectCast(cboHybridMeta.SelectedItem, ProviderGroup)
            cboHybridMeta.Items.Clear()

            For Each pgeActive As ProviderGroup In MyProviderGroups
                If GroupIsMeta(pgeActive) Then cboHybridMeta.Items.Add(pgeActive)
            Next

            If SaveIndex And Not pgeSaved Is Nothing Then cboHybridMeta.SelectedItem = pgeSaved

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Creates 24-bit bitmaps for the top and bottom picture boxes and paints the title bar and
    ''' footer into them. It then shades the Find and Exit button images with the footer gradient so
    ''' they blend with the bottom panel. Any earlier bitmap is disposed before being replaced.
    ''' </summary>
    Private Sub frmSearchHybrid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            If Not i1 Is Nothing Then i1.Dispose()
            i1 = New Bitmap(Me.Width, pnlTop.Height, Imaging.PixelFormat.Format24bppRgb)
            pbTop.Image = i1

            If Not i2 Is Nothing Then i2.Dispose()
            i2 = New Bitmap(pnlBottom.Width, pnlBottom.Height, Imaging.PixelFormat.Format24bppRgb)
            pbBottom.Image = i2

            ' 66 is the x offset in pixels at which PaintTop draws the title text.
            PaintTop(pbTop, 66, "Hybrid Search")
            PaintBottom(pbBottom)
            ' DirectCast requires each button's BackgroundImage to be a Bitmap. Otherwise the cast
            ' throws, the Catch below logs it, and the remaining steps are skipped.
            PaintImageLower(DirectCast(btnFind.BackgroundImage, Bitmap))
            PaintImageLower(DirectCast(btnExit.BackgroundImage, Bitmap))

            Debug.WriteLine(Me.Size)
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub cboHybridCategories_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHybridCategories.SelectedIndexChanged
        Try
            ShowMatchingHybridGroups()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds cboHybridGroups for the selected category while trying to keep the current choice.
    ''' The selected group's text is saved, and ShowGroups rebuilds the list and already selects the
    ''' first item. SetCbo is then asked to reselect the saved text; with nothing saved, index 0 is
    ''' set again if any item exists.
    ''' </summary>
    Public Sub ShowMatchingHybridGroups()
        Dim sCatID As String = ""

        Try
            If cboHybridGroups.SelectedIndex <> -1 Then sCatID = cboHybridGroups.SelectedItem.ToString
            cboHybridGroups.Items.Clear()

            ShowGroups(MyProviderGroups)

            ' In VB a String compared with Nothing is treated as empty, so an empty saved text
            ' also falls through to the index-0 branch.
            If sCatID <> Nothing Then
                SetCbo(cboHybridGroups, sCatID)
            ElseIf cboHybridGroups.Items.Count > 0 Then
                cboHybridGroups.SelectedIndex = 0
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds each non-meta group whose category matches the selected one. Because the two tests are
    ''' joined with And rather than AndAlso, both run for every group.
    ''' </summary>
    Private Sub ShowGroups(ByVal Groups As Collection)

        Try
            For Each pgeActive As ProviderGroup In Groups
                If CategoryMatches(pgeActive) And Not GroupIsMeta(pgeActive) Then
                    cboHybridGroups.Items.Add(pgeActive)
                End If
            Next

            If cboHybridGroups.Items.Count > 0 Then cboHybridGroups.SelectedIndex = 0

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' True when the group's Category equals the selected category's ID, or when the selected
    ''' category has ID "0", which admits every group. With no category selected, catActive is
    ''' Nothing and the property access throws. The error is logged and False is returned, so no
    ''' group is listed.
    ''' </summary>
    Private Function CategoryMatches(ByVal ProviderGroup As ProviderGroup) As Boolean

        Try
            Dim catActive As Category = DirectCast(cboHybridCategories.SelectedItem, Category)
            Return (catActive.ID = ProviderGroup.Category) Or catActive.ID = "0"
        Catch ex As Exception
            LogError(ex)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Stores the chosen category and web group in HybridCategory and HybridWebGroup before
    ''' validating, so those values change even when the search does not start. Only the category
    ''' and the meta group are checked here; the target is checked in StartSearch.
    ''' </summary>
    Private Sub btnFindHybrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Try
            HybridCategory = DirectCast(cboHybridCategories.SelectedItem, Category)
            HybridWebGroup = DirectCast(cboHybridGroups.SelectedItem, ProviderGroup)

            If HybridCategory Is Nothing Then
                MsgBox("Please select a Web Group Category")
            ElseIf SearchGroupSelected() Then
                StartSearch()
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sets CurrentGroup to the selected meta group and returns True. With no selection it prompts
    ''' the user and returns False, leaving CurrentGroup unchanged.
    ''' </summary>
    Private Function SearchGroupSelected() As Boolean
        Try
            If Not cboHybridMeta.SelectedItem Is Nothing Then
                CurrentGroup = DirectCast(cboHybridMeta.SelectedItem, ProviderGroup)
                Return True
            Else
                MsgBox("Please select a Search Group")
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

        Return False
    End Function

    Private Sub StartSearch()

        Try
            bHybridMetaPhase = False 'Reset at the beginning of every Full Search.

            'If Search Target was not entered, then do nothing and remind the User.
            If Trim(cboSearchHybrid.Text) = Nothing Then
                MsgBox("Please enter a Search Target")
                Exit Sub
            End If

            ' The untrimmed text is stored and passed on, so leading or trailing spaces reach the
            ' target and PrepURL.
            HybridTarget = cboSearchHybrid.Text
            HybridLimit = CInt(updHybridLimit.Value)

            ' StopSearch must run before the Clear below. It walks ActiveGroup.Providers to mark
            ' the previous run's providers Killed and dispose their WebClients, and clearing first
            ' would leave those providers unmarked.
            StopSearch()
            ActiveGroup.Providers.Clear()
            ActiveGroup.Completed = 0

            ' This only sets the label text; the meta phase is started below whatever the mode.
            If SearchModeMini = SearchModes.SM_HYBRID Then
                lblSearching.Text = "Meta Phase..."
            Else
                lblSearching.Text = "Finding..."
            End If

            ' Refresh repaints the label and panel at once, because the setup that follows runs
            ' synchronously on the UI thread before normal painting resumes.
            pnlProgress.Refresh()
            lblSearching.Visible = True
            lblSearching.Refresh()
            pnlProgress.Visible = True

            'Append Search Target to Combo-Box.
            AddNewCboWords(cboSearchHybrid.Text)
            SearchHybridMetaPhase(cboSearchHybrid.Text)

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region " Searching "

    ''' <summary>
    ''' Prepares the meta phase by initialising CurrentSearchEntry and its data views. For each
    ''' provider of CurrentGroup that FindProvider resolves, it builds a new entry whose URL is the
    ''' provider's StartURL prepared for the target, resets the provider's per-search counters, and
    ''' queues the entry keyed by provider name. Names that resolve to no provider are skipped.
    ''' tmrGroup then launches the queue at BrowserLaunchDelay intervals.
    ''' </summary>
    Private Sub SearchHybridMetaPhase(ByVal Target As String)
        'Launch Browser(s) for the current Group.
        Dim peEntry, pgeEntry As ProviderGroupEntry
        Dim proActive As Provider

        Try
            'Initialize collections in CurrentSearchEntry object.
            CurrentSearchEntry.Init(GroupIsMeta(CurrentGroup), CurrentGroup.Name, Target)
            MakeDataViews(CurrentSearchEntry.MetaResults)

            CurrentGroup.Completed = 0

            'Set-up tmrGroup to loop through all Providers in the CurrentGroup, and initiate a Search for each.
            GroupIndex = 0
            GroupTarget = Target
            pnlProgress.Visible = True
            pnlProgress.BringToFront()
            ' Set before queuing so that tmrGroup leaves pnlProgress visible when the queue is
            ' exhausted.
            bHybridMetaPhase = True

            ' Any exception inside this loop jumps to the Catch, so tmrGroup is not started and
            ' nothing is launched.
            For Each pgeEntry In CurrentGroup.Providers

                proActive = FindProvider(pgeEntry.ProviderName)
                If Not proActive Is Nothing Then

                    peEntry = New ProviderGroupEntry(pgeEntry.ProviderName, pgeEntry.URL)
                    ' The URL copied from the group entry is replaced at once, so the launched URL
                    ' always comes from the provider's StartURL.
                    peEntry.URL = Search.PrepURL(proActive.StartURL, Target, proActive)

                    InitProvider(proActive, peEntry.URL)

                    'Duplicate URL in Entry for the Navigate Method.
                    ActiveGroup.Providers.Add(peEntry, peEntry.ProviderName)
                End If
            Next

            tmrGroup.Interval = CInt(BrowserLaunchDelay)
            tmrGroup.Start()

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Queues the web phase for HybridGroup the same way as the meta phase, but without
    ''' reinitialising CurrentSearchEntry or calling InitProvider, and with WebLaunchDelay between
    ''' launches. bHybridMetaPhase is cleared first so tmrGroup hides pnlProgress once every entry
    ''' has been launched. CurrentGroup is replaced by HybridGroup.
    ''' </summary>
    Public Sub SearchHybridWebPhase(ByVal Target As String, ByVal HybridGroup As ProviderGroup)
        Dim peEntry, pgMetaEntry As ProviderGroupEntry
        Dim proActive As Provider

        Try
            bHybridMetaPhase = False

            CurrentGroup = HybridGroup

            CurrentGroup.Completed = 0

            'Set-up tmrGroup to loop through all Providers in the CurrentGroup, and initiate a Search for each.
            GroupIndex = 0
            GroupTarget = Target
            ActiveGroup.Providers.Clear()

            For Each pgMetaEntry In CurrentGroup.Providers

                proActive = FindProvider(pgMetaEntry.ProviderName)
                If Not proActive Is Nothing Then

                    peEntry = New ProviderGroupEntry(pgMetaEntry.ProviderName, pgMetaEntry.URL)
                    peEntry.URL = Search.PrepURL(proActive.StartURL, Target, proActive)

                    'Duplicate URL in Entry for the Navigate Method.
                    ActiveGroup.Providers.Add(peEntry, peEntry.ProviderName)
                End If
            Next

            tmrGroup.Interval = CInt(WebLaunchDelay)
            tmrGroup.Start()

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Zeroes the counters and text positions a provider accumulates during a search and sets
    ''' RefreshURL to the prepared start URL. Clearing Killed makes tmrTimeOutTick count this
    ''' provider again after a StopSearch.
    ''' </summary>
    Private Sub InitProvider(ByRef Provider As Provider, ByVal StartURL As String)

        Try
            With Provider
                .Killed = False
                .NavPaused = False
                .CurrentCount = 0
                .Percent = 0
                .TickCount = 0
                .Caret = 0
                .TopLine = 0
                .RefreshURL = StartURL
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#Region " Group Timers "

    ''' <summary>
    ''' Launches one queued entry per tick. GroupIndex starts at 0 and is incremented before the
    ''' lookup, so items 1 through Count are read. With 3 entries, ticks one to three launch items
    ''' 1, 2 and 3, and the fourth tick stops the timer. An entry whose provider no longer resolves
    ''' still uses up its tick.
    ''' </summary>
    Private Sub tmrGroupTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrGroup.Tick

        Dim pgeActive As ProviderGroupEntry
        Dim proActive As Provider

        Try
            If GroupIndex = ActiveGroup.Providers.Count Then
                Debug.WriteLine("**************** Turning Start timer off ****************")
                tmrGroup.Stop()

                If Not bHybridMetaPhase Then pnlProgress.Visible = False
            Else
                GroupIndex += 1S
                pgeActive = DirectCast(ActiveGroup.Providers.Item(GroupIndex), ProviderGroupEntry)
                proActive = FindProvider(pgeActive.ProviderName)

                If Not proActive Is Nothing Then
                    ' Meta groups load their pages in pooled WebBrowser controls; other groups
                    ' open each URL in the external browser chosen by ResultsDest.
                    If GroupIsMeta(ActiveGroup) Then
                        AssignBrowser(pgeActive)
                        If pgeActive.Browser Is Nothing Then
                            ' With every pooled browser taken, none is freed before the next
                            ' search, so this entry is left out and counted done.
                            WrapUpDoc(proActive)
                            Exit Sub
                        End If
                        If Not tmrTimeOut.Enabled Then
                            'Rectifies a known "time-bomb" where the Timer is NOT Shut Off.
                            Debug.WriteLine("++++++++++++ Starting TimeOut Timer for " & pgeActive.ProviderName)
                            tmrTimeOut.Start()
                        End If
                        pgeActive.Browser.Navigate(pgeActive.URL)
                    Else
                        'Include current Index position for NON-Meta Searches.
                        lblSearching.Text = "Finding...   " & GroupIndex & "/" & ActiveGroup.Providers.Count & " done"
                        lblSearching.Refresh()

                        LaunchBrowserSearch(pgeActive.URL)
                    End If

                End If
            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Each tick adds one to TickCount for every resolved, non-Killed provider in ActiveGroup, and
    ''' calls WrapUpDoc once the count exceeds TimeOutLimit. With a limit of 3, a provider is
    ''' wrapped up on its fourth counted tick.
    ''' </summary>
    Private Sub tmrTimeOutTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTimeOut.Tick

        Debug.WriteLine("++++++++++++ TimeOut Timer Tick")

        Dim proActive As Provider

        Try
            For Each pgeActive As ProviderGroupEntry In ActiveGroup.Providers
                proActive = FindProvider(pgeActive.ProviderName)
                If Not proActive Is Nothing AndAlso Not proActive.Killed Then
                    proActive.TickCount += 1S

                    If proActive.TickCount > TimeOutLimit Then
                        Debug.WriteLine("++++++++++++ Provider " & proActive.Name & " exceeded TimeOut, ending")
                        WrapUpDoc(proActive)
                    End If
                End If
            Next
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region " Browsers "

    ''' <summary>
    ''' Gives pgeActive a WebBrowser from BrowserPool. The first entry marked Available has its old
    ''' browser disposed and replaced by a fresh one with fresh handlers. If no entry is free and
    ''' the pool holds fewer than BrowserLimit entries, a new entry is added. When the pool is full
    ''' and busy, pgeActive.Browser stays Nothing, which tmrGroupTick treats as done. An entry that
    ''' already has a browser is left as it is.
    ''' </summary>
    Private Sub AssignBrowser(ByVal pgeActive As ProviderGroupEntry)
        'Description: Reuse an existing WebBrowser object if an available one is located (to avoid memory leaks).
        '        Otherwise, create a new instance of a browser.

        Dim pgeBrowser As ProviderGroupEntry = Nothing
        Dim beEntry As BrowserEntry = Nothing

        Try
            If pgeActive.Browser Is Nothing Then

                For Each beEntry In BrowserPool
                    If beEntry.Available Then
                        Debug.WriteLine("Assigning Available Browser for " & pgeActive.ProviderName)
                        beEntry.Browser.Dispose()
                        beEntry.Browser = Nothing

                        ' InitBrowser takes the browser ByRef, so the new instance it creates is
                        ' written back into beEntry.Browser.
                        InitBrowser(beEntry.Browser)
                        ConnectBrowser(pgeActive, beEntry)
                        Exit Sub
                    End If
                Next

                If BrowserPool.Count < BrowserLimit Then
                    Debug.WriteLine("Assigning Added Browser for " & pgeActive.ProviderName)

                    beEntry = New BrowserEntry
                    InitBrowser(beEntry.Browser)

                    'The Key value may disappear from the "New" operation.
                    BrowserPool.Add(beEntry)

                    ConnectBrowser(pgeActive, beEntry)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Creates a new WebBrowser and returns it through the ByRef parameter, discarding whatever
    ''' reference was passed in. Script error dialogs are suppressed, and document-completed and
    ''' new-window events are routed to MetaDocHandlers.
    ''' </summary>
    Private Sub InitBrowser(ByRef Browser As WebBrowser)

        Try
            Browser = New WebBrowser

            Browser.ScriptErrorsSuppressed = True

            AddHandler Browser.DocumentCompleted, AddressOf MetaDocHandlers.BrowserDocumentCompleted
            AddHandler Browser.NewWindow, AddressOf MetaDocHandlers.BrowserNewWindow

            'Do NOT set the Visible Property here...

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Marks the pool entry busy, records which provider owns it, and hands its browser to the
    ''' group entry. The browser's Tag also carries the provider name.
    ''' </summary>
    Private Sub ConnectBrowser(ByRef pgeProvider As ProviderGroupEntry, ByRef beBrowser As BrowserEntry)

        Try
            beBrowser.Available = False
            beBrowser.Provider = pgeProvider.ProviderName

            pgeProvider.Browser = beBrowser.Browser
            pgeProvider.Browser.Tag = pgeProvider.ProviderName
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens URL in the browser chosen by ResultsDest. Each path variable is joined directly to the
    ''' executable name, so it must be empty or end with a directory separator. Likewise
    ''' sUserBrowserArgs is joined to the URL with no space added. A ResultsDest outside these cases
    ''' opens nothing.
    ''' </summary>
    Public Sub LaunchBrowserSearch(ByVal URL As String)

        Try
            Select Case ResultsDest

                Case BrowserTypes.BT_EXPLORER
                    ' Starting a URL directly leaves the choice of program to the system's default
                    ' handler for it.
                    System.Diagnostics.Process.Start(URL)

                Case BrowserTypes.BT_FIREFOX
                    System.Diagnostics.Process.Start(sFireFoxPath & "firefox.exe", "-new-tab " & URL)

                Case BrowserTypes.BT_OPERA
                    System.Diagnostics.Process.Start(sOperaPath & "opera.exe", URL)

                Case BrowserTypes.BT_FLOCK
                    System.Diagnostics.Process.Start(sFlockPath & "flock.exe", URL)

                Case BrowserTypes.BT_CHROME
                    System.Diagnostics.Process.Start(sChromePath & "chrome.exe", URL)

                Case BrowserTypes.BT_USER
                    System.Diagnostics.Process.Start(sUserBrowser, sUserBrowserArgs & URL)

            End Select
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Stops launching further entries, hides progress and resets the browsers. It then marks every
    ''' resolved provider of ActiveGroup Killed and disposes any WebClient it holds. tmrTimeOut
    ''' keeps running, but its tick skips Killed providers.
    ''' </summary>
    Private Sub StopSearch()

        Dim proActive As Provider = Nothing

        Try
            tmrGroup.Stop()
            pnlProgress.Visible = False
            ResetBrowsers()

            If Not ActiveGroup Is Nothing Then
                For Each pgeActive As ProviderGroupEntry In ActiveGroup.Providers
                    proActive = FindProvider(pgeActive.ProviderName)
                    If Not proActive Is Nothing Then
                        proActive.Killed = True
                        If Not proActive.WebClient Is Nothing Then
                            proActive.WebClient.Dispose()
                            proActive.WebClient = Nothing
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#End Region

#Region " User Commands "

    Private Sub btnStopSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopSearch.Click
        Try
            StopSearch()
            pnlProgress.Visible = False
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The form is hidden rather than closed, so its controls and fields keep their values for the
    ''' next time it is shown.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region " Helpers "

    ''' <summary>
    ''' Looks the name up in BaseProviders first, then MyProviders, so a base provider wins when
    ''' both hold the same name. A name that is empty, Nothing, or found in neither collection
    ''' returns Nothing.
    ''' </summary>
    Private Function FindProvider(ByVal ProviderName As String) As Provider
        Try
            If ProviderName <> Nothing Then
                If BaseProviders.Contains(ProviderName) Then
                    Return DirectCast(BaseProviders.Item(ProviderName), Provider)
                ElseIf MyProviders.Contains(ProviderName) Then
                    Return DirectCast(MyProviders.Item(ProviderName), Provider)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

        Return Nothing
    End Function

#End Region

#Region " Paints "

    ''' <summary>
    ''' Paints the title bar into pb's bitmap. It clears the bitmap to the form's TransparencyKey,
    ''' then draws a gray outline with rounded top corners. It fills the inside with a
    ''' white-to-steel-blue vertical gradient and writes the title after "selvaDor - " at x =
    ''' TitleLeft, y = 2.
    ''' </summary>
    Private Sub PaintTop(ByVal pb As PictureBox, ByVal TitleLeft As Short, ByVal Title As String)

        Dim gfx As Graphics
        Dim bmExisting As Bitmap
        Dim B As Drawing2D.LinearGradientBrush
        Dim X2, Y2 As Short

        Try
            bmExisting = DirectCast(pb.Image, Bitmap)
            gfx = Graphics.FromImage(bmExisting)

            Y2 = CShort(pnlTop.Height - 1)
            X2 = CShort(pnlTop.Width - 1)

            gfx.Clear(TransparencyKey)

            gfx.DrawLine(Pens.Gray, 4, 0, X2 - 4, 0)
            gfx.DrawLine(Pens.Gray, 0, 4, 0, pnlTop.Height - 1)
            gfx.DrawLine(Pens.Gray, X2, 4, X2, pnlTop.Height - 1)
            gfx.DrawLine(Pens.Gray, 0, pnlTop.Height - 1, X2 - 1, pnlTop.Height - 1)

            'Horizontal Lines

            Dim rdFill As New Rectangle(0, 0, X2 - 1S, pnlTop.Height)
            B = New Drawing2D.LinearGradientBrush(rdFill, Color.White, Color.SteelBlue, Drawing2D.LinearGradientMode.Vertical)
            gfx.FillRectangle(B, 1, 1, X2 - 1S, Y2 - 1S)
            B.Dispose()

            'Corners

            gfx.DrawArc(Pens.Gray, 0, 0, 8, 8, 180, 90)
            gfx.DrawArc(Pens.Gray, X2 - 8S, 0, 8, 8, 270, 90)

            'Text
            gfx.DrawString("selvaDor - " & Title, metaFont, System.Drawing.Brushes.Navy, CSng(TitleLeft), CSng(2))
            pb.Refresh()
            gfx.Dispose()

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills bitmap i with the same white-to-steel-blue gradient as the title bar, sized from
    ''' pnlTop.
    ''' </summary>
    Private Sub PaintImageUpper(ByVal i As Bitmap)
        Dim gfx As Graphics
        Dim B As Drawing2D.LinearGradientBrush

        Try
            gfx = Graphics.FromImage(i)

            Dim rdFill As New Rectangle(0, 0, i.Width, pnlTop.Height)
            B = New Drawing2D.LinearGradientBrush(rdFill, Color.White, Color.SteelBlue, Drawing2D.LinearGradientMode.Vertical)
            gfx.FillRectangle(B, 0, 1, pnlTop.Width - 2, pnlTop.Height + 1)
            B.Dispose()

            gfx.Dispose()
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills bitmap i with the footer's steel-blue-to-white gradient. The gradient spans
    ''' pnlBottom's height, so an image shaded here follows the same colour ramp as the bottom
    ''' panel.
    ''' </summary>
    Private Sub PaintImageLower(ByVal i As Bitmap)
        Dim gfx As Graphics
        Dim B As Drawing2D.LinearGradientBrush

        Try
            gfx = Graphics.FromImage(i)

            Dim rdFill As New Rectangle(0, 0, i.Width, pnlBottom.Height)
            B = New Drawing2D.LinearGradientBrush(rdFill, Color.SteelBlue, Color.White, Drawing2D.LinearGradientMode.Vertical)
            gfx.FillRectangle(B, 1, 1, pnlBottom.Width - 2, pnlBottom.Height - 1)
            B.Dispose()

            gfx.Dispose()
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Paints the footer into pb's bitmap with a gray outline, rounded bottom corners and a
    ''' steel-blue-to-white fill. The bitmap and Graphics are obtained before the Try, so a failure
    ''' there reaches the caller's handler instead of this one.
    ''' </summary>
    Private Sub PaintBottom(ByVal pb As PictureBox)

        Dim bmExisting As Bitmap = DirectCast(pb.Image, Bitmap)
        Dim gfx As Graphics = Graphics.FromImage(bmExisting)

        Dim Y2 As Short = CShort(pnlBottom.Height - 1)
        Dim X2 As Short = CShort(pnlBottom.Width - 1)

        Try
            'Make space for Points as you draw.
            gfx.Clear(TransparencyKey)

            'Horizontal Lines
            gfx.DrawLine(Pens.Gray, 0, 0, X2, 0)

            'Vertical Lines
            gfx.DrawLine(Pens.Gray, 0, 0, 0, Y2 - 4)
            gfx.DrawLine(Pens.Gray, X2, 0, X2, Y2 - 4)

            gfx.DrawLine(Pens.Gray, 4, pnlBottom.Height - 1, X2 - 4, Y2)

            'Fill the Body with Color.

            Dim rdFill As New Rectangle(0, 0, X2 - 1S, pnlBottom.Height)
            Dim B As New Drawing2D.LinearGradientBrush(rdFill, Color.SteelBlue, Color.White, Drawing2D.LinearGradientMode.Vertical)
            gfx.FillRectangle(B, 1, 1, X2 - 1S, Y2 - 1S)
            B.Dispose()

            'Draw Corners
            gfx.DrawArc(Pens.Gray, 0, Y2 - 8, 8, 8, 90, 90)
            gfx.DrawArc(Pens.Gray, X2 - 8S, Y2 - 8, 8, 8, 0, 90)

            pb.Refresh()
            gfx.Dispose()

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region

#Region " Drag "

    ''' <summary>
    ''' A mouse-down on the form, its panel or either painted bar starts a drag, recording the
    ''' pointer's screen position and the form's position. CShort limits coordinates to the Short
    ''' range; a larger value throws and is logged.
    ''' </summary>
    Private Sub GlobalMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, _
    pnlForm.MouseDown, pbTop.MouseDown, pbBottom.MouseDown
        Try
            xStart = CShort(MousePosition.X)
            yStart = CShort(MousePosition.Y)
            LeftStart = CShort(Me.Left)
            TopStart = CShort(Me.Top)
            bMoving = True
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub GlobalMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, _
    pnlForm.MouseMove, pbTop.MouseMove, pbBottom.MouseMove
        Try
            If bMoving Then
                'in case the mouse button was released outside of the visible range and the "up" event was missed.
                If e.Button = Windows.Forms.MouseButtons.None Then
                    bMoving = False
                    Exit Sub
                End If

                ' MousePosition is in screen coordinates, so the form moves by the pointer's
                ' travel. Starting at X 500 with Left 100, a pointer at 530 gives Left = 100 -
                ' (500 - 530) = 130.
                Me.Left = LeftStart - (xStart - MousePosition.X)
                Me.Top = TopStart - (yStart - MousePosition.Y)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub GlobalMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp, _
    pnlForm.MouseUp, pbTop.MouseUp, pbBottom.MouseUp
        bMoving = False
    End Sub

#End Region

End Class
