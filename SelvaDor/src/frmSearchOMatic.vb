' Runs a borderless search window that sends one typed query to a group of search providers,
' opening each provider's search page in the user's chosen browser. Search picks a random provider
' group and hands it to SearchSimple, which stores the group, the query and a zero index, then
' starts tmrGroup. Each timer tick launches the next provider until the last one, when StopSearch
' stops the timer and marks every provider in the group killed. On Load the title and bottom bars
' are painted as rounded gradient bitmaps, and mouse handlers on the bars and body let the user
' drag the window.
Imports System.Drawing
Imports System.Drawing.Imaging

Public Class frmSearchOMatic

    Public BaseHeight As Short
    Public ShowProviders As Boolean = False
    Private MenuCombo As ComboBox

    ''' <summary>
    ''' Drag state: set on mouse down, cleared on mouse up or when a move arrives with no button
    ''' held.
    ''' </summary>
    Private bMoving As Boolean = False
    ''' <summary>
    ''' Cursor position in screen coordinates at mouse down, paired with the form's Left and Top at
    ''' that moment.
    ''' </summary>
    Private xStart As Short
    Private yStart As Short
    Private LeftStart As Short
    Private TopStart As Short

    ''' <summary>
    ''' Backing bitmaps for pbTop and pbBottom; they are disposed before being replaced so a
    ''' repeated Load does not leak the earlier images.
    ''' </summary>
    Private i1 As Bitmap
    Private i2 As Bitmap

    ''' <summary>
    ''' Position of the last launched group entry: 0 before the first launch, and equal to the
    ''' provider count once all have launched.
    ''' </summary>
    Private GroupIndex As Short
    ''' <summary>
    ''' Query captured when the search starts, so edits to the combo box during the timed launches
    ''' do not change later URLs.
    ''' </summary>
    Private GroupTarget As String

    Private Sub frmSearchOMatic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not i1 Is Nothing Then
                i1.Dispose()
            End If

            i1 = New Bitmap(Width, Me.pnlTop.Height, PixelFormat.Format24bppRgb)
            pbTop.Image = i1

            If Not i2 Is Nothing Then
                i2.Dispose()
            End If

            i2 = New Bitmap(pnlBottom.Width, pnlBottom.Height, PixelFormat.Format24bppRgb)
            pbBottom.Image = i2

            Me.PaintTop(pbTop, 66, "Search-O-Matic!")
            Me.PaintBottom(pbBottom)

            Me.PaintImageLower(btnFind.BackgroundImage)
            Me.PaintImageLower(btnExit.BackgroundImage)

            System.Diagnostics.Debug.WriteLine(Size)
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try

    End Sub

    Private Sub frmSearchOMatic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    ' Enter is left alone while the scrapbook's rich text box has focus, so it can
                    ' still insert a new line there.
                    If Not frmScrapBook.rtfScraps.Focused Then
                        e.Handled = True
                        e.SuppressKeyPress = True
                        Search()
                    End If
            End Select
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            Search()
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    Private Sub Search()
        Try
            ' This keeps frmSelvaDor's provider count the same as the count chosen here.
            If frmSelvaDor.updProviders.Value <> updProviders.Value Then frmSelvaDor.updProviders.Value = updProviders.Value
            Call AddNewSMCboWords(cboTarget.Text)

            lblStatus.Text = "Finding..."
            lblStatus.Visible = True
            ' Refresh repaints the label at once, because the search setup below runs on the UI
            ' thread before any normal paint could happen.
            lblStatus.Refresh()

            Dim oProviderGroup As ProviderGroup
            ' NumericUpDown.Value is Decimal, so it is converted to Short for RandomProviders.
            oProviderGroup = RandomProviders(Convert.ToInt16(updProviders.Value))

            ActiveGroup = oProviderGroup
            pnlProgress.Visible = True
            SearchSimple(cboTarget.Text, oProviderGroup)
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    Public Sub SearchSimple(ByVal Target As String, ByVal ProviderGroup As ProviderGroup)
        Try
            ActiveGroup = ProviderGroup
            ProviderGroup.Completed = 0
            GroupTarget = Target
            GroupIndex = 0
            ' The interval spaces the launches apart; Timer.Start waits one full interval, so the
            ' first provider opens one delay after the search begins, not at once.
            If GroupIsMeta(ActiveGroup) Then tmrGroup.Interval = BrowserLaunchDelay Else tmrGroup.Interval = WebLaunchDelay
            tmrGroup.Start()
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    Public Sub tmrGroupTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrGroup.Tick
        Dim URL As String = ""
        Try
            ' An empty group reaches this branch on the first tick and just stops; a non-empty
            ' group is normally stopped earlier by StopSearch after its last launch.
            If GroupIndex = ActiveGroup.Providers.Count Then
                tmrGroup.Stop()
            Else
                ' The index is advanced before the lookup, so entries are read at positions 1
                ' through Count. Because it advances first, an exception later in the tick is
                ' logged and the next tick moves on to the next entry.
                GroupIndex = GroupIndex + 1
                Dim GroupEntry As ProviderGroupEntry = ActiveGroup.Providers.Item(GroupIndex)
                Dim oProvider As Provider = FindProvider(GroupEntry.ProviderName)
                With oProvider
                    ' Paging state is reset so each search starts from the provider's base page
                    ' with a zero result count.
                    .CurrentPage = .PageBase
                    .CurrentCount = 0
                    URL = PrepURL(.StartURL, GroupTarget, oProvider)
                End With

                LaunchBrowserSearch(URL)
                ' After the last entry (for example the third of three), StopSearch ends the timer
                ' and hides the progress panel.
                If GroupIndex = ActiveGroup.Providers.Count Then StopSearch()
            End If
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try

    End Sub

    Public Sub LaunchBrowserSearch(ByVal URL As String)
        Try

            Select Case ResultsDest
                ' For the Explorer setting the URL goes straight to Process.Start, which opens it
                ' with the system's default handler for the URL.
                Case Globals.BrowserTypes.BT_EXPLORER : Process.Start(URL)
                Case Else

                    Select Case ResultsDest
                        ' Other browsers are started from their configured folder plus the
                        ' executable name; the folder strings are joined with no separator, so
                        ' they must end with a path separator. A ResultsDest value not listed here
                        ' launches nothing.
                        Case Globals.BrowserTypes.BT_FIREFOX : Process.Start(sFireFoxPath & "firefox.exe", "-new-tab " & URL)
                        Case Globals.BrowserTypes.BT_OPERA : Process.Start(sOperaPath & "opera.exe", URL)
                        Case Globals.BrowserTypes.BT_FLOCK : Process.Start(sFlockPath & "flock.exe", URL)
                        Case Globals.BrowserTypes.BT_CHROME : Process.Start(sChromePath & "chrome.exe", URL)

                        Case Globals.BrowserTypes.BT_USER
                            ' The user's arguments are joined to the URL with no space added, so
                            ' any separator the browser needs must already be at the end of
                            ' sUserBrowserArgs.
                            Process.Start(sUserBrowser, sUserBrowserArgs & URL)

                    End Select
            End Select

        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try


    End Sub

    Private Sub StopSearch()

        Dim oProvider As Provider = Nothing
        Try
            tmrGroup.Stop()
            pnlProgress.Visible = False

            ' With no group ever started, ActiveGroup is Nothing and only the timer and panel are
            ' reset.
            If Not ActiveGroup Is Nothing Then
                Dim GroupEntry As ProviderGroupEntry

                For Each GroupEntry In ActiveGroup.Providers
                    oProvider = FindProvider(GroupEntry.ProviderName)
                    If Not oProvider Is Nothing Then
                        ' Each provider is marked killed and its WebClient is disposed and
                        ' cleared, so a later search finds no leftover client.
                        oProvider.Killed = True
                        If Not oProvider.WebClient Is Nothing Then
                            oProvider.WebClient.Dispose()
                            oProvider.WebClient = Nothing
                        End If
                    End If
                Next
            End If
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnStopSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStopSearch.Click
        Try
            StopSearch()
            pnlProgress.Visible = False
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            ' The form is hidden rather than closed, so the same instance and its painted bitmaps
            ' can be shown again.
            Me.DialogResult = DialogResult.Cancel
            Me.Hide()
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up built-in providers before the user's own, so a name present in both returns the
    ''' built-in one. In VB a string compared with Nothing is treated as empty, so a Nothing or
    ''' empty name, or a name found in neither list, returns Nothing.
    ''' </summary>
    Private Function FindProvider(ByVal ProviderName As String) As Provider
        Try
            If ProviderName <> Nothing Then
                If BaseProviders.Contains(ProviderName) Then

                    Return BaseProviders.Item(ProviderName)
                End If

                If MyProviders.Contains(ProviderName) Then


                    Return MyProviders.Item(ProviderName)
                End If
            End If
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

    Private Sub PaintTop(ByVal pb As PictureBox, ByVal TitleLeft As Short, ByVal Title As String)
        Try

            Dim bmp As Bitmap = pb.Image
            Dim gr As Graphics = Graphics.FromImage(bmp)
            Dim Y1 As Short = pnlTop.Height - 1
            Dim X1 As Short = pnlTop.Width - 1

            ' Clearing to the form's TransparencyKey makes the pixels outside the corner arcs
            ' transparent, which produces the rounded top corners.
            gr.Clear(TransparencyKey)

            ' The top edge and the sides stop 4 pixels short of each corner to leave room for the
            ' 8-by-8 arcs; with a 300-pixel-wide panel, X1 is 299, the top line runs from x 4 to
            ' 295, and the right arc spans x 291 to 299.
            gr.DrawLine(Pens.Gray, 4, 0, X1 - 4, 0)
            gr.DrawLine(Pens.Gray, 0, 4, 0, pnlTop.Height - 1)
            gr.DrawLine(Pens.Gray, X1, 4, X1, pnlTop.Height - 1)
            gr.DrawLine(Pens.Gray, 0, pnlTop.Height - 1, X1 - 1, pnlTop.Height - 1)

            Dim rFill As New Rectangle(0, 0, X1 - 1, Me.pnlTop.Height)
            Dim lgb2 As New System.Drawing.Drawing2D.LinearGradientBrush(rFill, Color.White, Color.SteelBlue, System.Drawing.Drawing2D.LinearGradientMode.Vertical)

            gr.FillRectangle(lgb2, 1, 1, X1 - 1, Y1 - 1)
            lgb2.Dispose()

            gr.DrawArc(Pens.Gray, 0, 0, 8, 8, 180, 90)
            gr.DrawArc(Pens.Gray, X1 - 8, 0, 8, 8, 270, 90)

            ' The title is drawn after the fill so it stays on top of the gradient; TitleLeft sets
            ' its x offset, and y is fixed at 2.
            gr.DrawString("selvaDor - " & Title, metaFont, Brushes.Navy, TitleLeft, 2)

            pb.Refresh()

            gr.Dispose()

        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    Private Sub PaintImageUpper(ByVal i As Bitmap)
        Try

            Dim gr As Graphics = Graphics.FromImage(i)
            Dim rFill As New Rectangle(0, 0, i.Width, pnlTop.Height)
            Dim lgb2 As New System.Drawing.Drawing2D.LinearGradientBrush(rFill, Color.White, Color.SteelBlue, System.Drawing.Drawing2D.LinearGradientMode.Vertical)

            gr.FillRectangle(lgb2, 0, 1, pnlTop.Width - 2, pnlTop.Height + 1)
            lgb2.Dispose()
            gr.Dispose()
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Fills a button's background image with the same SteelBlue-to-White gradient used by the
    ''' bottom bar, so the buttons blend into it.
    ''' </summary>
    Private Sub PaintImageLower(ByVal i As Bitmap)
        Try

            Dim gr As Graphics = Graphics.FromImage(i)
            Dim rFill As New Rectangle(0, 0, i.Width, pnlBottom.Height)
            Dim lgb2 As New System.Drawing.Drawing2D.LinearGradientBrush(rFill, Color.SteelBlue, Color.White, System.Drawing.Drawing2D.LinearGradientMode.Vertical)

            gr.FillRectangle(lgb2, 1, 1, pnlBottom.Width - 2, pnlBottom.Height - 1)
            lgb2.Dispose()
            gr.Dispose()
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of PaintTop for the bottom bar: a full top edge, sides that stop 4 pixels above the
    ''' bottom, and arcs at the two lower corners, with the gradient reversed to run SteelBlue to
    ''' White.
    ''' </summary>
    Private Sub PaintBottom(ByVal pb As PictureBox)
        Dim bmp As Bitmap = pb.Image
        Dim gr As Graphics = Graphics.FromImage(bmp)
        Dim Y1 As Short = pnlBottom.Height - 1
        Dim X1 As Short = pnlBottom.Width - 1

        Try

            gr.Clear(TransparencyKey)
            gr.DrawLine(Pens.Gray, 0, 0, X1, 0)
            gr.DrawLine(Pens.Gray, 0, 0, 0, Y1 - 4)
            gr.DrawLine(Pens.Gray, X1, 0, X1, Y1 - 4)
            gr.DrawLine(Pens.Gray, 4, pnlBottom.Height - 1, X1 - 4, Y1)

            Dim rFill As New Rectangle(0, 0, X1 - 1, pnlBottom.Height)
            Dim lgb2 As New System.Drawing.Drawing2D.LinearGradientBrush(rFill, Color.SteelBlue, Color.White, System.Drawing.Drawing2D.LinearGradientMode.Vertical)

            gr.FillRectangle(lgb2, 1, 1, X1 - 1, Y1 - 1)
            lgb2.Dispose()
            gr.DrawArc(Pens.Gray, 0, Y1 - 8, 8, 8, 90, 90)
            gr.DrawArc(Pens.Gray, X1 - 8, Y1 - 8, 8, 8, 0, 90)

            pb.Refresh()
            gr.Dispose()
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub


#Region "Window Moving"
    Private Sub GlobalMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown, pnlForm.MouseDown, pbTop.MouseDown, pbBottom.MouseDown
        Try
            'mousedown starts the mouse movement
            xStart = MousePosition.X
            yStart = MousePosition.Y

            LeftStart = Me.Left
            TopStart = Me.Top

            bMoving = True

        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    Private Sub GlobalMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove, pnlForm.MouseMove, pbTop.MouseMove, pbBottom.MouseMove
        Try
            If bMoving Then
                ' A move with no button held means the release was missed, so dragging ends here
                ' instead of following the cursor.
                If e.Button = Windows.Forms.MouseButtons.None Then
                    bMoving = False
                Else
                    ' The form moves by the cursor's offset from the start; for example, a cursor
                    ' moving from x 500 to 520 with LeftStart 200 gives Left = 200 - (500 - 520) =
                    ' 220.
                    Me.Left = LeftStart - (xStart - MousePosition.X)
                    Me.Top = TopStart - (yStart - MousePosition.Y)
                End If
            End If
        Catch exError As Exception
            LogError(exError, Nothing, Nothing)
        End Try
    End Sub

    Private Sub GlobalMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp, pnlForm.MouseUp, pbTop.MouseUp, pbBottom.MouseUp
        bMoving = False
    End Sub

#End Region


End Class
