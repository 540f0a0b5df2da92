#Region " Imports "

Imports System.Drawing.Text
Imports System.Threading
Imports System.Drawing.Printing

#End Region 'Imports

Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

#Region " Controls "

#End Region 'Controls

#Region " Fields "

    ' Current result

    ' Variables used when a site is being checked

    ' Variables used while printing
    Private PrintSource As String

#End Region 'Fields

#Region " Global variables "

    ' Current tab

#End Region 'Global variables

#Region " Tabs "

    ' All the tab panels on the form

    ''' <summary>
    ''' Holds one tab's panel, label and texts, and each instance creates its own ToolTip. ResultURL
    ''' uses Text as the provider key.
    ''' </summary>
    Private Class Tab

#Region " Fields "

        Public Name As String
        Public Text As String
        Public TextLeft As Short
        Public TextTop As Short
        Public Panel As Panel
        Public Label As Label
        Public ActiveText As String
        Public InactiveText As String
        Public TabType As TabTypes
        Public ToolTip As New ToolTip

#End Region 'Fields

#Region " Constructors "

        Public Sub New(ByVal Name As String)
            Me.Name = Name
        End Sub

        Public Sub New(ByVal Name As String, ByVal Text As String)
            Me.Name = Name
            Me.Text = Text
        End Sub

#End Region 'Constructors

    End Class 'Tab

#End Region 'Tabs

#Region " RichTextbox window manipulation "

    Private Enum Exec
        OLECMDID_SELECTALL = 17
        OLECMDID_FIND = 32
    End Enum

#End Region 'RichTextbox window manipulation

#Region " Update progress bars "

    Private Sub RefreshAllProgressBars()
        Try
            If Not ActiveGroup Is Nothing Then
                For Each PE As ProviderGroupEntry In ActiveGroup.Providers
                    Dim P As Provider = FindProvider(PE.ProviderName)
                    If Not P Is Nothing Then
                        ' Bars are found by control name, which must equal the provider name. An
                        ' unknown name gives Nothing and is skipped.
                        Dim PB As ProgressBar = CType(pnlTabProgress.Controls.Item(P.Name), ProgressBar)
                        If Not PB Is Nothing Then
                            ' The value is not clamped here. One value outside a bar's range
                            ' throws, and the remaining bars are skipped, since the whole loop
                            ' shares one Try.
                            PB.Value = P.Percent
                            PB.Refresh()
                        End If
                    End If
                Next PE
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Public Sub UpdateProgress(ByVal ProviderName As String, ByVal Percent As Short)
        Dim FP As Provider = Nothing
        Try
            FP = FindProvider(ProviderName)
            If Not FP Is Nothing Then FP.Percent = Percent
            Dim PB As ProgressBar = CType(pnlTabProgress.Controls.Item(ProviderName), ProgressBar)
            If Not PB Is Nothing Then
                ' Only the top is clamped. A Percent below the bar's Minimum makes the Value
                ' setter throw, which is logged. The provider keeps the unclamped value.
                PB.Value = Min(100, Percent)
                PB.Refresh()
            End If

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ' Send current RTB contents to the printer
    Public Sub PrintDoc(ByVal Text As String, Optional ByVal NoDialog As Boolean = False)
        Try
            ' Get text to be printed
            PrintText = Text
            PrintSource = Text
            ' Set document to print
            dlgPrint.Document = pdPrint
            ' A print controller left by an earlier preview would draw the pages there (Mono)
            pdPrint.PrintController = New PrintControllerWithStatusDialog(New StandardPrintController)
            ' Show print dialog
            If NoDialog OrElse dlgPrint.ShowDialog = DialogResult.OK Then pdPrint.Print()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' Send current Rtb contents to the printer previewer
    Private Sub PrintPreviewDoc(ByVal Text As String)
        Try
            ' Get text to be printed
            PrintText = Text
            PrintSource = Text
            ' Set document to print
            dlgPrintPreview.Document = pdPrint
            ' A print controller left by an earlier print would send the preview to the printer (Mono)
            pdPrint.PrintController = New PreviewPrintController
            ' Make sure it's a decent size
            dlgPrintPreview.Height = 800
            dlgPrintPreview.Width = 800
            ' Show print dialog
            dlgPrintPreview.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' Restore the full text at the start of each print job
    Private Sub pdPrint_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdPrint.BeginPrint
        If PrintSource IsNot Nothing Then PrintText = PrintSource
    End Sub

    ' Print RTB text a bit at a time
    Private Sub pdPrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdPrint.PrintPage
        Dim Chars As Integer
        Dim Lines As Integer

        ' Set the printing format for the document
        Dim PrintFormat As New StringFormat()

        ' Text is measured in a box one line shorter than the drawing rectangle, so every counted
        ' character fits when drawn, with a line to spare.
        Try
            ' Define the area to be printed (1 inch or 25.4 mm margins all round)
            Dim PF As New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, e.MarginBounds.Height)

            ' Calculate the max number of lines that will fit on the page
            Dim LayoutSize As New SizeF(e.MarginBounds.Width, e.MarginBounds.Height - PrintFont.GetHeight(e.Graphics))

            ' Keep text together (word wrap)
            PrintFormat.Trimming = StringTrimming.Word

            ' Find out how many characters would fit
            e.Graphics.MeasureString(PrintText, PrintFont, LayoutSize, PrintFormat, Chars, Lines)

            ' Chop of what should be printed
            Dim OutText As String = PrintText.Substring(0, Chars)
            ' Print the page contents
            e.Graphics.DrawString(OutText, PrintFont, Brushes.Black, PF, PrintFormat)

            ' Discard what's been printed and if there's more print another page
            If Chars < PrintText.Length Then
                ' PrintText is used up page by page, so after a job it holds only the last page.
                ' It is restored from the full text at the start of each job.
                PrintText = PrintText.Substring(Chars)
                e.HasMorePages = True
            Else
                ' An empty text still prints one blank page.
                e.HasMorePages = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

#End Region 'Update progress bars

#Region " Fund "

    ' Return whether the web browser view is showing
    Private Function BrowserShowing() As Boolean
        Try
            If Not CurrentSearchEntry Is Nothing Then
                ' If not meta then show Web 
                If Not CurrentSearchEntry.Meta Then Return True
                ' If All Providers then show list
                If ActiveTab = "All Providers" Then Return False
                ' Show Web if that's what we're set to
                Return ResultView = ResultViews.RV_WEB
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
        ' With no search entry, or on error, the web view is assumed.
        Return True
    End Function

    Private Function FindProvider(ByVal ProviderName As String) As Provider
        ' Return the specified provider
        Try
            ' In VB a string compared with Nothing is treated as empty, so both Nothing and "" are
            ' rejected.
            If ProviderName <> Nothing Then
                ' Check in form providers if showing them
                If SearchModeMain = SearchModes.SM_FORM Then
                    If CurrentFormProviders.Contains(ProviderName) Then Return CurrentFormProviders.Item(ProviderName)
                Else ' In base provider if showing them
                    ' In normal search mode a base provider wins over a standard one with the same
                    ' name. In form mode only the form providers are searched.
                    If BaseProviders.Contains(ProviderName) Then Return BaseProviders.Item(ProviderName)
                    ' In standard providers
                    If MyProviders.Contains(ProviderName) Then Return MyProviders.Item(ProviderName)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
        ' Otherwise it doesn't exist 
        Return Nothing
    End Function

#End Region 'Fund

#Region " Rtb positions "

    ' Populate a result record
    Private Sub GetCurrentResult(ByVal CursorLocation As Point)
        Dim Chars As Integer
        Dim Lines As Integer
        Dim ReferenceColor As Color
        Try
            ' Easier reference of the current result when no stepping
            Dim CR As Result = CurrentResult
            ' Step back to start of line
            Chars = rtfResults.GetCharIndexFromPosition(CursorLocation)
            ReferenceColor = ColorAtChar(Chars)
            ' Walks back one character at a time until it finds a title-coloured character or
            ' reaches the start of the text. If index 0 is not title-coloured, no result is filled
            ' in.
            Do Until ReferenceColor.ToArgb = TitleColor.ToArgb OrElse Chars <= 0
                Chars -= 1
                ReferenceColor = ColorAtChar(Chars)
            Loop
            If ReferenceColor.ToArgb = TitleColor.ToArgb Then
                ' Step forward through lines collecting title (ends with last opening line)
                Lines = rtfResults.GetLineFromCharIndex(Chars)
                CR.Title = rtfResults.Lines(Lines)
                ' Cleared so description lines from the previously picked result do not carry
                ' over.
                CR.Desc.Clear()
                ' Next lines up to before closing line is description
                Do Until Lines >= UBound(rtfResults.Lines)
                    Lines += 1
                    Chars = rtfResults.GetFirstCharIndexFromLine(Lines)
                    ReferenceColor = ColorAtChar(Chars)
                    If ReferenceColor.ToArgb = DescColor.ToArgb Then
                        ' Description
                        CR.Desc.Add(rtfResults.Lines(Lines))
                    ElseIf ReferenceColor.ToArgb = URLColor.ToArgb Then
                        ' The URL comes from the data view row, not from the displayed text, and
                        ' the entry number is counted in rtfShadow.
                        CR.URL = ResultURL(ResultEntryNumber(Lines) - 1)
                        Exit Sub
                    End If
                Loop
            End If
            CR = Nothing
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ' Populate a result record
    Private Sub GetCurrentResult()
        Dim Chars As Integer
        Dim Lines As Integer
        Dim ReferenceColor As Color
        Try
            ' Easier reference of the current result when no stepping
            Dim CR As Result = CurrentResult
            ' Step back to start of line
            Chars = rtfResults.SelectionStart
            ReferenceColor = ColorAtChar(Chars)
            Do Until ReferenceColor.ToArgb = TitleColor.ToArgb OrElse Chars <= 0
                Chars -= 1
                ReferenceColor = ColorAtChar(Chars)
            Loop
            If ReferenceColor.ToArgb = TitleColor.ToArgb Then
                ' Step forward through lines collecting title (ends with last opening line)
                Lines = rtfResults.GetLineFromCharIndex(Chars)
                CR.Title = rtfResults.Lines(Lines)
                CR.Desc.Clear()
                ' Next lines up to before closing line is description
                Do Until Lines >= UBound(rtfResults.Lines)
                    Lines += 1
                    Chars = rtfResults.GetFirstCharIndexFromLine(Lines)
                    ReferenceColor = ColorAtChar(Chars)
                    If ReferenceColor.ToArgb = DescColor.ToArgb Then
                        ' Description
                        CR.Desc.Add(rtfResults.Lines(Lines))
                    ElseIf ReferenceColor.ToArgb = URLColor.ToArgb Then
                        ' URL
                        CR.URL = ResultURL(ResultEntryNumber(Lines) - 1)
                        Exit Sub
                    End If
                Loop
            End If
            CR = Nothing
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ' Populate a result record for each line in reslts selected
    Private Sub GetCurrentResults()
        Dim Chars As Integer
        Dim Lines As Integer
        Dim CR As Result = Nothing
        Dim ReferenceColor As Color

        Try
            ' Make sure no results exists
            CurrentResults.Clear()

            With rtfResults
                ' Step back to start of line
                Lines = .GetLineFromCharIndex(.SelectionStart)
                ' When the start line is empty the range begins at the next line. Otherwise it
                ' walks back line by line to a title line.
                If Len(.Lines(Lines)) = 0 Then
                    Lines += 1
                Else
                    ReferenceColor = ColorAtChar(.SelectionStart)
                    Do Until Lines <= 0 OrElse ReferenceColor.ToArgb = TitleColor.ToArgb
                        Lines -= 1
                        ReferenceColor = ColorAtChar(.GetFirstCharIndexFromLine(Lines))
                    Loop
                End If
                ' Now find the last line
                Chars = .GetLineFromCharIndex(.SelectionStart + .SelectionLength - 1)
                ' Step forward to the last non-empty line
                Do Until Chars >= UBound(.Lines) OrElse Len(.Lines(Chars)) <= 0
                    Chars += 1
                Loop
                ' Step through each line collectong results
                Do Until Lines > Chars
                    ReferenceColor = ColorAtChar(.GetFirstCharIndexFromLine(Lines))
                    If ReferenceColor.ToArgb = TitleColor.ToArgb Then
                        CR = New Result(.Lines(Lines))
                    ElseIf ReferenceColor.ToArgb = DescColor.ToArgb Then
                        CR.Desc.Add(.Lines(Lines))
                    ElseIf ReferenceColor.ToArgb = URLColor.ToArgb Then
                        CR.URL = .Lines(Lines)
                        CurrentResults.Add(CR)
                    End If
                    Lines += 1
                Loop
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ' Write all selected results to the debug output when debugging 
    Private Sub DumpSelections()
        Try
            Debug.WriteLine("")
            For Each CR As Result In CurrentResults
                Debug.WriteLine(CR.Title)
            Next CR
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ' Return the url for the given result on the current tab
    Private Function ResultURL(ByVal EntryNumber As Integer) As String
        Dim DRV As DataRowView
        Try
            ' Make sure the All Providers DataView exists
            If dvLinkRank.Count = 0 Then
                Debug.WriteLine("################# No Ranked All Providers DataView!!! #########################")
                Data.MakeDataViews(CurrentSearchEntry.MetaResults)
                ' In a single-line If the Else takes both statements after it, so Return Nothing
                ' runs only when the rebuild still leaves the view empty.
                If dvLinkRank.Count > 0 Then Debug.WriteLine("Fixed") Else Debug.WriteLine("Failed to fix") : Return Nothing
            End If

            ' Validate passed entry number
            If dvLinkRank.Count = 0 Or EntryNumber < 0 Or EntryNumber > dvLinkRank.Count - 1 Then Return Nothing

            ' For all providers need the all providers url otherwise the specific providers url
            If ActiveTab = "All Providers" Then
                DRV = dvLinkRank.Item(EntryNumber)
            Else
                Dim DRVs() As DataRowView
                If ResultView = ResultViews.RV_ADS Then
                    ' Rows are keyed by the tab's Text, so a provider tab's Text must equal the
                    ' provider value in the data views. Ads use their own view.
                    DRVs = dvAdPLinkProvider.FindRows(AllTabs(ActiveTab).Text)
                Else
                    DRVs = dvPLinkProvider.FindRows(AllTabs(ActiveTab).Text)
                End If
                If UBound(DRVs) = -1 Then
                    Debug.WriteLine("################# No Ranked Provider DataView!!! #########################")
                    Return Nothing
                Else
                    DRV = DRVs(EntryNumber)
                End If
            End If
            Return Data.ColValue(DRV, "URL")
        Catch ex As Exception
            LogError(ex)
        End Try
        Return Nothing
    End Function

    ' Find the result's entry number based on passed line number
    Private Function ResultEntryNumber(ByVal LineNumber As Integer) As Integer
        Dim EntryNumber As Integer = 1
        Dim Line As Integer = 1
        Try
            While Line <= LineNumber
                Dim Chars As Integer = rtfShadow.GetFirstCharIndexFromLine(Line)
                Dim ReferenceColor As Color = ColorAtChar(Chars)
                If ReferenceColor.ToArgb = TitleColor.ToArgb Then EntryNumber += 1
                Line += 1
            End While
            Return EntryNumber
        Catch ex As Exception
            LogError(ex)
        End Try
        ' A -1 on failure becomes -2 at the caller, which ResultURL rejects as negative.
        Return -1
    End Function

    ' Return the colour at current mouse location
    Private Function CurrentColor() As Color
        Dim Color As Color = Drawing.Color.Empty
        Dim Index As Integer
        Try
            With rtfResults
                ' Get line position
                Index = .GetCharIndexFromPosition(.PointToClient(Cursor.Position))
                Dim Line As Integer = .GetLineFromCharIndex(Index)
                ' Only show if not last line
                If Line < UBound(.Lines) Then Color = ColorAtChar(Index)
            End With
            Return Color
        Catch ex As Exception
            LogError(ex)
        End Try
    End Function

    ' Return the colour at a the given index
    Private Function ColorAtChar(ByVal Index As Integer) As Color
        Try
            ' Colours are read from rtfShadow, so the selection and caret in rtfResults stay where
            ' the user left them. Every index and line number passed here comes from rtfResults,
            ' so both boxes must hold the same text and colouring.
            rtfShadow.Select(Index, 0)
            Return rtfShadow.SelectionColor
        Catch ex As Exception
            LogError(ex)
        End Try
    End Function

#End Region 'Rtb positions

#Region " First paint "

    ' Paint the tabs once the form has first been shown
    Private Sub tmrFirstPaint_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrFirstPaint.Tick
        Try
            ' Disabled before painting so the tick fires only once, even if PaintTabs throws.
            tmrFirstPaint.Enabled = False
            PaintTabs()
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region 'First paint

#Region " Site Checking "

    ' Prepare the site check browser and captions for the given url
    Private Sub InitSiteCheck(ByVal CheckOnly As Boolean, ByVal URL As String)
        Try
            ' Stop current browser 
            wbSiteCheck.Stop()
            ' wbSiteCheck is declared WithEvents, so assigning the new browser moves the
            ' ProgressChanged handler onto it, and the old one no longer raises events into this
            ' form.
            wbSiteCheck.Dispose()
            wbSiteCheck = Nothing

            wbSiteCheck = New WebBrowser()
            wbSiteCheck.Parent = pnlIncMSaHoles
            wbSiteCheck.Dock = DockStyle.Fill

            ' Initialise variables for checking this url
            bSiteChecking = True
            bSitePassed = False
            TestedURL = URL

            ' Set up captions in panel
            With CurrentSiteChecker
                If CheckOnly Then
                    lblCaption.Text = .Caption & " has the following information on this site."
                Else
                    lblCaption.Text = .Caption & " has determined that there may be a problem with this Web Site, the details are below."
                End If
                lblVisit.Text = "Visit " & .Caption & " to learn more"
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ' Check the site checker's page as it loads, or once it has loaded where the engine gives the
    ' document only then
    Private Sub wbSiteCheck_ProgressChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles wbSiteCheck.ProgressChanged, wbSiteCheck.DocumentCompleted
        Try
            ' Only do something when checking
            If bSiteChecking Then
                ' Do any tests
                With wbSiteCheck
                    Debug.WriteLine(.ReadyState)
                    ' The test runs at each Interactive or Complete update that has a body.
                    ' Clearing bSiteChecking once the site passes or the page is complete stops
                    ' it running again for this check.
                    If .ReadyState = WebBrowserReadyState.Interactive Or .ReadyState = WebBrowserReadyState.Complete Then
                        If .Document Is Nothing Then
                            Debug.WriteLine("No Document")
                        Else
                            If .Document.Body Is Nothing Then
                                Debug.WriteLine("No Body")
                            Else
                                ' Only CR LF separates lines, so text broken by a bare LF stays in
                                ' one element.
                                Dim Lines() As String = Split(.Document.Body.OuterText, vbCrLf)
                                If CurrentSiteChecker.SpecialTest Then
                                    If SpecialTest(CurrentSiteChecker.Name, Lines) Then bSitePassed = True
                                Else
                                    Dim i As Short
                                    For i = LBound(Lines) To UBound(Lines)
                                        ' InStr returns 0 when the tag is absent, so any nonzero
                                        ' position counts as True. Matching ignores case, and any
                                        ' one line with the green tag passes the site.
                                        If InStr(Lines(i), CurrentSiteChecker.GreenTag, CompareMethod.Text) Then
                                            bSitePassed = True
                                            Exit For
                                        End If
                                    Next i
                                    Debug.WriteLine("Checked " & i & " lines")
                                End If
                                If bSitePassed OrElse .ReadyState = WebBrowserReadyState.Complete Then bSiteChecking = False
                            End If
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ' Do any special test required
    Private Function SpecialTest(ByVal CheckerName As String, ByVal Lines As String()) As Boolean
        Try
            Select Case CheckerName
                Case "Web Of Trust"
                    ' Look for reliability
                    Dim i As Short
                    For i = LBound(Lines) To UBound(Lines)
                        Dim Index As Short
                        Dim Trust As String
                        Index = InStr(Lines(i), ":Trustworthiness", CompareMethod.Text)
                        ' The first line with any of the three labels decides the result. A value
                        ' there that is not numeric still ends the search and gives False, and a
                        ' score of exactly 75 fails.
                        If Index Then
                            Debug.WriteLine("Found :Trustworthiness")
                            If Len(Lines(i)) > Index + 16 Then
                                ' Right takes exactly the text after the label. For
                                ' "x:Trustworthiness 80", Len is 20 and Index is 2, so 20 - 2 - 15
                                ' = 3 characters give " 80", which IsNumeric accepts and Val reads
                                ' as 80. The Len check needs at least two characters after the
                                ' label.
                                Trust = Strings.Right(Lines(i), Len(Lines(i)) - Index - 15)
                                If IsNumeric(Trust) Then Return Val(Trust) > 75
                            End If
                            Exit For
                        Else
                            Index = InStr(Lines(i), ": Trustworthiness", CompareMethod.Text)
                            If Index Then
                                Debug.WriteLine("Found : Trustworthiness")
                                If Len(Lines(i)) > Index + 17 Then
                                    ' Same slicing for the 17-character label with a space after
                                    ' the colon: Len - Index - 16 characters follow it.
                                    Trust = Strings.Right(Lines(i), Len(Lines(i)) - Index - 16)
                                    If IsNumeric(Trust) Then Return Val(Trust) > 75
                                End If
                                Exit For
                            Else
                                Index = InStr(Lines(i), "Vendor reliability", CompareMethod.Text)
                                If Index Then
                                    Debug.WriteLine("Found Vendor reliability")
                                    If Len(Lines(i)) > Index + 18 Then
                                        ' Same slicing for the 18-character label: Len - Index -
                                        ' 17 characters follow it.
                                        Trust = Strings.Right(Lines(i), Len(Lines(i)) - Index - 17)
                                        If IsNumeric(Trust) Then Return Val(Trust) > 75
                                    End If
                                    Exit For
                                End If
                            End If

                        End If
                    Next i
                    Debug.WriteLine("SpecialTest Checked " & i & " lines")

            End Select
        Catch ex As Exception
            LogError(ex)
        End Try
        Return False
    End Function

    ' Handle confirmation of site safe
    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        Try
            ' TestedURL is the URL captured when the check started, not CurrentResult.URL.
            pnlSiteCheck.Visible = False
            ' Go to the chosen default browser
            TakeDefaultAction(True, TestedURL, False)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ' Handle denial of surity of site 
    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        Try
            pnlSiteCheck.Visible = False
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ' Handle asking to visit the checker
    Private Sub btnVisit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisit.Click
        Try
            Dim URL As String = CurrentSiteChecker.URL
            ' The checker URL may carry "~~~" as a placeholder for the result address. Otherwise
            ' the address is appended.
            If InStr(URL, "~~~") Then
                URL = URL.Replace("~~~", CurrentResult.URL)
            Else
                URL = URL & CurrentResult.URL
            End If

            ' Only open well formed web addresses, passed as a single argument
            Dim CheckUri As Uri = Nothing
            ' Anything other than an absolute http or https address is dropped silently.
            If Not Uri.TryCreate(URL, UriKind.Absolute, CheckUri) Then Exit Sub
            If CheckUri.Scheme <> Uri.UriSchemeHttp AndAlso CheckUri.Scheme <> Uri.UriSchemeHttps Then Exit Sub
            URL = CheckUri.AbsoluteUri
            Dim QuotedURL As String = ControlChars.Quote & URL & ControlChars.Quote

            ' A browser type not listed here opens nothing.
            Select Case DefaultBrowser
                Case BrowserTypes.BT_EXPLORER
                    Process.Start(URL)
                Case BrowserTypes.BT_FIREFOX
                    ' The browser path settings are joined directly to the executable name, so
                    ' each must end with a path separator.
                    Process.Start(sFireFoxPath & "firefox.exe", "-new-tab " & QuotedURL)
                Case BrowserTypes.BT_OPERA
                    Process.Start(sOperaPath & "opera.exe", QuotedURL)
                Case BrowserTypes.BT_FLOCK
                    Process.Start(sFlockPath & "flock.exe", QuotedURL)
                Case BrowserTypes.BT_CHROME
                    Process.Start(sChromePath & "chrome.exe", QuotedURL)
                Case BrowserTypes.BT_USER
                    ' sUserBrowserArgs is joined straight to the quoted URL, so when it is not
                    ' empty it needs its own trailing space.
                    Process.Start(sUserBrowser, sUserBrowserArgs & QuotedURL)
            End Select
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region 'Site Checking

#Region " Paste Values "

    Public Sub PasteValueClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If BrowserShowing() Then
                Dim WB As WebBrowser = CurrentBrowser()
                If WB IsNot Nothing Then
                    ' sender is late bound, so its Tag is read at run time. The "Add Paste
                    ' Item..." entry is not a value and is skipped. A browser with no document
                    ' throws, and the error is logged.
                    If sender.tag <> "Add Paste Item..." Then WB.Document.ExecCommand("Paste", False, sender.Tag)
                End If
            End If
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsbPaste_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tsbPaster.MouseUp
        Try
            ' e.Location is relative to the button. Adding its Left offset gives the X position on
            ' the owning ToolStrip, and Y is used as it is.
            If e.Button = Windows.Forms.MouseButtons.Right Then cmsEditPasteValues.Show(tsbPaster.Owner, New Point(e.Location.X + tsbPaster.Bounds.Left, e.Location.Y))
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Private Sub tsmEditPasteValues_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEditPasteValues.Click
        Try
            With frmOptions
                .ShowOptions()
                ' The tab index is positional: reordering the pages of tcOptions changes which one
                ' opens. ShowOptions runs first.
                .tcOptions.SelectTab(5)
                .ShowDialog()
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#End Region ' Paste Values

End Class 'frmSelvaDor
