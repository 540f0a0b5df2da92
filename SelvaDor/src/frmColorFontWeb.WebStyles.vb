' Edits the styling of a sample web results page. Option buttons pick one page element, and the
' font size or weight chosen in the combo boxes is written into that element's working setting.
' Settings live in three parallel sets of fields: the live values, a working copy prefixed t and
' an original snapshot prefixed o. Four bulk methods copy between these sets, so edits stay in the
' working copy until InstallCurrentValues writes them back. ShowSample renders a sample page into
' the browser control, DocumentCompleted attaches click handlers to its tagged elements, and
' ElementClicked turns a click into the matching option button. LoadSample and Sources build the
' sorted views and the provider list that the sample uses.
#Region "Imports"
Imports Microsoft.Win32

Imports ParseLib
Imports UrlLib
#End Region

Partial Public Class frmColorFontWeb
    Inherits System.Windows.Forms.Form

#Region "Web Style and Font Helpers"
    ''' <summary>
    ''' Copies the chosen size text into the working size field of the element whose option button
    ''' is checked; the first checked button in the chain decides. A font must be selected in
    ''' lstFonts or nothing happens. Only the eleven elements below are reachable, so the Meta and
    ''' Find sizes are never set here. If cboFontSize has no selection, ToString fails on Nothing,
    ''' the error is logged and the field keeps its value.
    ''' </summary>
    Private Sub ApplyFontSize()
        Dim ftiFontItem As FontItem
        Dim ftStyle As FontStyle = FontStyle.Regular

        Try
            ' make sure list box has a selected item
            ftiFontItem = CType(lstFonts.SelectedItem, FontItem)      ' the currently selected item
            If ftiFontItem IsNot Nothing Then
                ' Button and field names differ in places: URL writes the Link field, TestWith
                ' writes Test, FoundBy writes Source, PageTitle writes Head, ResultCount writes
                ' Count, ViewLinks writes View, OtherResults writes Other and OtherLinks writes
                ' Pages. ElementClicked uses the same pairing in reverse.
                If optSetTitle.Checked Then
                    tWebTitleFontSize = cboFontSize.SelectedItem.ToString()
                ElseIf optSetDescription.Checked Then
                    tWebDescFontSize = cboFontSize.SelectedItem.ToString()
                ElseIf optSetURL.Checked Then
                    tWebLinkFontSize = cboFontSize.SelectedItem.ToString()
                ElseIf optSetTestWith.Checked Then
                    tWebTestFontSize = cboFontSize.SelectedItem.ToString()
                ElseIf optSetTestLinks.Checked Then
                    tWebTLinksFontSize = cboFontSize.SelectedItem.ToString()
                ElseIf optSetFoundBy.Checked Then
                    tWebSourceFontSize = cboFontSize.SelectedItem.ToString()
                ElseIf optSetPageTitle.Checked Then
                    tWebHeadFontSize = cboFontSize.SelectedItem.ToString()
                ElseIf optSetResultCount.Checked Then
                    tWebCountFontSize = cboFontSize.SelectedItem.ToString()
                ElseIf optSetViewLinks.Checked Then
                    tWebViewFontSize = cboFontSize.SelectedItem.ToString()
                ElseIf optSetOtherResults.Checked Then
                    tWebOtherFontSize = cboFontSize.SelectedItem.ToString()
                ElseIf optSetOtherLinks.Checked Then
                    tWebPagesFontSize = cboFontSize.SelectedItem.ToString()
                End If
            End If
        Catch ex As Exception
            Globals.LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same selection rules and button-to-field pairing as ApplyFontSize, but writes
    ''' the text of cboFontWeight into the working weight fields. With no weight selected, the
    ''' exception is logged and nothing changes.
    ''' </summary>
    Private Sub ApplyFontWeight()
        Dim ftiFontItem As FontItem
        Dim ftStyle As FontStyle = FontStyle.Regular

        Try
            ' make sure list box has a selected item
            ftiFontItem = CType(lstFonts.SelectedItem, FontItem)      ' the currently selected item
            If ftiFontItem IsNot Nothing Then
                If optSetTitle.Checked Then
                    tWebTitleFontWeight = cboFontWeight.SelectedItem.ToString()
                ElseIf optSetDescription.Checked Then
                    tWebDescFontWeight = cboFontWeight.SelectedItem.ToString()
                ElseIf optSetURL.Checked Then
                    tWebLinkFontWeight = cboFontWeight.SelectedItem.ToString()
                ElseIf optSetTestWith.Checked Then
                    tWebTestFontWeight = cboFontWeight.SelectedItem.ToString()
                ElseIf optSetTestLinks.Checked Then
                    tWebTLinksFontWeight = cboFontWeight.SelectedItem.ToString()
                ElseIf optSetFoundBy.Checked Then
                    tWebSourceFontWeight = cboFontWeight.SelectedItem.ToString()
                ElseIf optSetPageTitle.Checked Then
                    tWebHeadFontWeight = cboFontWeight.SelectedItem.ToString()
                ElseIf optSetResultCount.Checked Then
                    tWebCountFontWeight = cboFontWeight.SelectedItem.ToString()
                ElseIf optSetViewLinks.Checked Then
                    tWebViewFontWeight = cboFontWeight.SelectedItem.ToString()
                ElseIf optSetOtherResults.Checked Then
                    tWebOtherFontWeight = cboFontWeight.SelectedItem.ToString()
                ElseIf optSetOtherLinks.Checked Then
                    tWebPagesFontWeight = cboFontWeight.SelectedItem.ToString()
                End If
            End If
        Catch ex As Exception
            Globals.LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Points the drive, directory and file list boxes at the working background texture path and
    ''' selects its file there. The path must contain a colon. For example, C:\pics\bg.gif has its
    ''' colon at position 2, so the drive is set to "C:". A path without a colon leaves all three
    ''' lists as they were.
    ''' </summary>
    Private Sub ShowBackgroundFile()
        ' locate and select specified background
        Dim iColon As Short, iFile As Short
        Dim sFileName As String
        Dim sFilePath As String

        Try
            iColon = CShort(InStr(tWebBackTexture, ":"))
            ' InStr is 1-based and returns 0 when the text has no colon, which skips the whole
            ' lookup.
            If Not (iColon = 0) Then
                ' extract drive and show it
                dlgDrives.Drive = Strings.Left(tWebBackTexture, iColon)

                ' extract path and show it
                sFilePath = Globals.FilePathOnly(tWebBackTexture)
                dlgDirs.Path = sFilePath

                ' now show matching file name in the list
                dlgFiles.Path = dlgDirs.DirList(dlgDirs.DirListIndex)
                ' The file list takes its path from the directory list's current entry, set just
                ' above. It is then searched for an exact name with extension; if no entry
                ' matches, no file is selected.
                sFileName = Globals.FileNameOnly(tWebBackTexture, Globals.FileNameExt.EXT_KEEP)
                For iFile = 0 To dlgFiles.Items.Count - 1
                    If dlgFiles.Items.Item(iFile) = sFileName Then
                        dlgFiles.SelectedIndex = iFile
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            Globals.LogError(ex)
        End Try

    End Sub

    ' provide a sample search results page
    Private Sub ShowSample(ByVal Caller As String)
        ' display sample search result page with current style settings
        Dim sDescription As String
        Dim sPageRes As String

        Try
            Debug.WriteLine("ShowSample Called by " & Caller)
            ' The scroll offset is saved before the page is replaced so DocumentCompleted can
            ' return the view to where the user was. If no document is loaded yet, the previously
            ' saved value is left as it is.
            If Not wbResults.Document Is Nothing AndAlso Not wbResults.Document.Body Is Nothing Then
                ' save scroll position
                iPageScroll = wbResults.Document.Body.ScrollTop
            End If

            ' find results for specified provider and view in browser control
            sDescription = "This is the description of a Search Result. This is the description of a Search Result." & _
                           " This is the description of a Search Result. This is the description of a Search Result." & _
                           " This is the description of a Search Result"
            ' The page HTML comes from CreateBrowserResultsPage, and Caller only feeds the debug
            ' trace. Navigation is switched back on because DocumentCompleted turns it off after
            ' every load. Assigning DocumentText loads the text by navigating, which raises
            ' DocumentCompleted again.
            sPageRes = CreateBrowserResultsPage("All Providers")
            wbResults.AllowNavigation = True
            wbResults.DocumentText = sPageRes
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs after each load of the sample page. Once the browser reports Complete and a body
    ''' exists, it restores the saved scroll position. It then blocks further navigation so clicks
    ''' on links in the sample stay on the page, and attaches ElementClicked to each element that
    ''' carries an id.
    ''' </summary>
    Private Sub wbResults_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbResults.DocumentCompleted
        ' finish navigating and attach item select event handlers to all tagged elements
        Dim elItem As HtmlElement
        Dim elAll As HtmlElementCollection = wbResults.Document.All
        Dim sItemID As String

        Try
            If wbResults.ReadyState = WebBrowserReadyState.Complete Then
                If Not wbResults.Document.Body Is Nothing Then
                    ' restore scroll position
                    If Not iPageScroll = Nothing Then
                        wbResults.Document.Body.ScrollTop = iPageScroll
                        iPageScroll = Nothing
                    End If

                    wbResults.AllowNavigation = False

                    ' set click event handlers for all tagged elements
                    elAll = wbResults.Document.All
                    For Each elItem In elAll
                        sItemID = elItem.GetAttribute("id")
                        ' In VB a string equal to Nothing is also equal to an empty string, so
                        ' elements whose id is missing or empty get no handler.
                        If Not sItemID = Nothing Then
                            elItem.AttachEventHandler("onclick", AddressOf ElementClicked)
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            Globals.LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Maps a click in the sample page to the option button for the clicked element, identified by
    ''' its id. The handler receives no position, so it reads the cursor and converts it to browser
    ''' coordinates: screen to form client, then minus the control's Left and Top and a further
    ''' fixed 4 and 28 pixels. For example, client point (300, 200) with the browser at Left 10, Top
    ''' 50 becomes (286, 122).
    ''' </summary>
    Private Sub ElementClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        ' convert click to a tagged element
        Dim elClicked As HtmlElement
        Dim pntPoint As Point
        Dim sItem As String

        Try
            pntPoint = Cursor.Position
            ' This lookup uses raw screen coordinates, and its result is replaced by the lookup on
            ' the converted point below.
            elClicked = wbResults.Document.GetElementFromPoint(Cursor.Position)

            pntPoint = Me.PointToClient(pntPoint)
            pntPoint.Offset(-wbResults.Left - 4, -wbResults.Top - 28)
            elClicked = wbResults.Document.GetElementFromPoint(pntPoint)
            ' If no element lies at the point, elClicked is Nothing and this call fails, which is
            ' logged. An id not listed below checks no button.
            sItem = elClicked.GetAttribute("id")

            Select Case sItem
                ' The view/viewlink ids share a button, as do pages/pagelinks. Setting Checked is
                ' what points the size and weight methods at that element, since they read these
                ' buttons.
                Case "head"
                    optSetPageTitle.Checked = True
                Case "count"
                    optSetResultCount.Checked = True
                Case "view", "viewlink"
                    optSetViewLinks.Checked = True
                Case "other"
                    optSetOtherResults.Checked = True
                Case "pages", "pagelinks"
                    optSetOtherLinks.Checked = True
                Case "title"
                    optSetTitle.Checked = True
                Case "desc"
                    optSetDescription.Checked = True
                Case "test"
                    optSetTestWith.Checked = True
                Case "testlink"
                    optSetTestLinks.Checked = True
                Case "link"
                    optSetURL.Checked = True
                Case "source"
                    optSetFoundBy.Checked = True
            End Select
        Catch ex As Exception
            Globals.LogError(ex)
        End Try

    End Sub

#End Region

#Region "Web Style Helpers"
    ''' <summary>
    ''' Loads the working t copy from the live settings for the background and all thirteen font
    ''' groups. The Apply methods edit only this copy, so it must be filled before editing starts.
    ''' Any new setting needs a line here and in each of the three copy methods that follow.
    ''' </summary>
    Private Sub GetCurrentValues()
        Try
            tWebBackMode = WebBackMode

            ' background settings
            tWebBackTexture = WebBackTexture
            tWebBackColor = WebBackColor

            ' font settings
            tWebMetaFontName = WebMetaFontName
            tWebMetaFontSize = WebMetaFontSize
            tWebMetaFontWeight = WebMetaFontWeight
            tWebMetaFontColor = WebMetaFontColor

            tWebFindFontName = WebFindFontName
            tWebFindFontSize = WebFindFontSize
            tWebFindFontWeight = WebFindFontWeight
            tWebFindFontColor = WebFindFontColor

            tWebHeadFontName = WebHeadFontName
            tWebHeadFontSize = WebHeadFontSize
            tWebHeadFontWeight = WebHeadFontWeight
            tWebHeadFontColor = WebHeadFontColor

            tWebCountFontName = WebCountFontName
            tWebCountFontSize = WebCountFontSize
            tWebCountFontWeight = WebCountFontWeight
            tWebCountFontColor = WebCountFontColor

            tWebViewFontName = WebViewFontName
            tWebViewFontSize = WebViewFontSize
            tWebViewFontWeight = WebViewFontWeight
            tWebViewFontColor = WebViewFontColor

            tWebOtherFontName = WebOtherFontName
            tWebOtherFontSize = WebOtherFontSize
            tWebOtherFontWeight = WebOtherFontWeight
            tWebOtherFontColor = WebOtherFontColor

            tWebPagesFontName = WebPagesFontName
            tWebPagesFontSize = WebPagesFontSize
            tWebPagesFontWeight = WebPagesFontWeight
            tWebPagesFontColor = WebPagesFontColor

            tWebTitleFontName = WebTitleFontName
            tWebTitleFontSize = WebTitleFontSize
            tWebTitleFontWeight = WebTitleFontWeight
            tWebTitleFontColor = WebTitleFontColor

            tWebDescFontName = WebDescFontName
            tWebDescFontSize = WebDescFontSize
            tWebDescFontWeight = WebDescFontWeight
            tWebDescFontColor = WebDescFontColor

            tWebLinkFontName = WebLinkFontName
            tWebLinkFontSize = WebLinkFontSize
            tWebLinkFontWeight = WebLinkFontWeight
            tWebLinkFontColor = WebLinkFontColor

            tWebTestFontName = WebTestFontName
            tWebTestFontSize = WebTestFontSize
            tWebTestFontWeight = WebTestFontWeight
            tWebTestFontColor = WebTestFontColor

            tWebTLinksFontName = WebTLinksFontName
            tWebTLinksFontSize = WebTLinksFontSize
            tWebTLinksFontWeight = WebTLinksFontWeight
            tWebTLinksFontColor = WebTLinksFontColor

            tWebSourceFontName = WebSourceFontName
            tWebSourceFontSize = WebSourceFontSize
            tWebSourceFontWeight = WebSourceFontWeight
            tWebSourceFontColor = WebSourceFontColor

        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Snapshots the live settings into the o fields, the restore point read by
    ''' ResetToOriginalValues. It has to run before InstallCurrentValues changes the live values, or
    ''' the snapshot would hold the edited ones.
    ''' </summary>
    Private Sub GetOriginalValues()
        Try
            oWebBackMode = WebBackMode

            ' background settings
            oWebBackTexture = WebBackTexture
            oWebBackColor = WebBackColor

            ' font settings
            oWebMetaFontName = WebMetaFontName
            oWebMetaFontSize = WebMetaFontSize
            oWebMetaFontWeight = WebMetaFontWeight
            oWebMetaFontColor = WebMetaFontColor

            oWebFindFontName = WebFindFontName
            oWebFindFontSize = WebFindFontSize
            oWebFindFontWeight = WebFindFontWeight
            oWebFindFontColor = WebFindFontColor

            oWebHeadFontName = WebHeadFontName
            oWebHeadFontSize = WebHeadFontSize
            oWebHeadFontWeight = WebHeadFontWeight
            oWebHeadFontColor = WebHeadFontColor

            oWebCountFontName = WebCountFontName
            oWebCountFontSize = WebCountFontSize
            oWebCountFontWeight = WebCountFontWeight
            oWebCountFontColor = WebCountFontColor

            oWebViewFontName = WebViewFontName
            oWebViewFontSize = WebViewFontSize
            oWebViewFontWeight = WebViewFontWeight
            oWebViewFontColor = WebViewFontColor

            oWebOtherFontName = WebOtherFontName
            oWebOtherFontSize = WebOtherFontSize
            oWebOtherFontWeight = WebOtherFontWeight
            oWebOtherFontColor = WebOtherFontColor

            oWebPagesFontName = WebPagesFontName
            oWebPagesFontSize = WebPagesFontSize
            oWebPagesFontWeight = WebPagesFontWeight
            oWebPagesFontColor = WebPagesFontColor

            oWebTitleFontName = WebTitleFontName
            oWebTitleFontSize = WebTitleFontSize
            oWebTitleFontWeight = WebTitleFontWeight
            oWebTitleFontColor = WebTitleFontColor

            oWebDescFontName = WebDescFontName
            oWebDescFontSize = WebDescFontSize
            oWebDescFontWeight = WebDescFontWeight
            oWebDescFontColor = WebDescFontColor

            oWebLinkFontName = WebLinkFontName
            oWebLinkFontSize = WebLinkFontSize
            oWebLinkFontWeight = WebLinkFontWeight
            oWebLinkFontColor = WebLinkFontColor

            oWebTestFontName = WebTestFontName
            oWebTestFontSize = WebTestFontSize
            oWebTestFontWeight = WebTestFontWeight
            oWebTestFontColor = WebTestFontColor

            oWebTLinksFontName = WebTLinksFontName
            oWebTLinksFontSize = WebTLinksFontSize
            oWebTLinksFontWeight = WebTLinksFontWeight
            oWebTLinksFontColor = WebTLinksFontColor

            oWebSourceFontName = WebSourceFontName
            oWebSourceFontSize = WebSourceFontSize
            oWebSourceFontWeight = WebSourceFontWeight
            oWebSourceFontColor = WebSourceFontColor

        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the working copy back over the live settings; of the four copy methods, only this one
    ''' changes them. A field left out here would keep its old live value whatever was edited.
    ''' </summary>
    Private Sub InstallCurrentValues()
        Try
            WebBackMode = tWebBackMode

            ' background settings
            WebBackTexture = tWebBackTexture
            WebBackColor = tWebBackColor

            ' font settings
            WebMetaFontName = tWebMetaFontName
            WebMetaFontSize = tWebMetaFontSize
            WebMetaFontWeight = tWebMetaFontWeight
            WebMetaFontColor = tWebMetaFontColor

            WebFindFontName = tWebFindFontName
            WebFindFontSize = tWebFindFontSize
            WebFindFontWeight = tWebFindFontWeight
            WebFindFontColor = tWebFindFontColor

            WebHeadFontName = tWebHeadFontName
            WebHeadFontSize = tWebHeadFontSize
            WebHeadFontWeight = tWebHeadFontWeight
            WebHeadFontColor = tWebHeadFontColor

            WebCountFontName = tWebCountFontName
            WebCountFontSize = tWebCountFontSize
            WebCountFontWeight = tWebCountFontWeight
            WebCountFontColor = tWebCountFontColor

            WebViewFontName = tWebViewFontName
            WebViewFontSize = tWebViewFontSize
            WebViewFontWeight = tWebViewFontWeight
            WebViewFontColor = tWebViewFontColor

            WebOtherFontName = tWebOtherFontName
            WebOtherFontSize = tWebOtherFontSize
            WebOtherFontWeight = tWebOtherFontWeight
            WebOtherFontColor = tWebOtherFontColor

            WebPagesFontName = tWebPagesFontName
            WebPagesFontSize = tWebPagesFontSize
            WebPagesFontWeight = tWebPagesFontWeight
            WebPagesFontColor = tWebPagesFontColor

            WebTitleFontName = tWebTitleFontName
            WebTitleFontSize = tWebTitleFontSize
            WebTitleFontWeight = tWebTitleFontWeight
            WebTitleFontColor = tWebTitleFontColor

            WebDescFontName = tWebDescFontName
            WebDescFontSize = tWebDescFontSize
            WebDescFontWeight = tWebDescFontWeight
            WebDescFontColor = tWebDescFontColor

            WebLinkFontName = tWebLinkFontName
            WebLinkFontSize = tWebLinkFontSize
            WebLinkFontWeight = tWebLinkFontWeight
            WebLinkFontColor = tWebLinkFontColor

            WebTestFontName = tWebTestFontName
            WebTestFontSize = tWebTestFontSize
            WebTestFontWeight = tWebTestFontWeight
            WebTestFontColor = tWebTestFontColor

            WebTLinksFontName = tWebTLinksFontName
            WebTLinksFontSize = tWebTLinksFontSize
            WebTLinksFontWeight = tWebTLinksFontWeight
            WebTLinksFontColor = tWebTLinksFontColor

            WebSourceFontName = tWebSourceFontName
            WebSourceFontSize = tWebSourceFontSize
            WebSourceFontWeight = tWebSourceFontWeight
            WebSourceFontColor = tWebSourceFontColor

        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the working copy from the o snapshot. The live settings keep their current values
    ''' until InstallCurrentValues runs, so a reset followed by an install brings the live values
    ''' back to the snapshot.
    ''' </summary>
    Private Sub ResetToOriginalValues()
        Try
            tWebBackMode = oWebBackMode

            ' background settings
            tWebBackTexture = oWebBackTexture
            tWebBackColor = oWebBackColor

            ' font settings
            tWebMetaFontName = oWebMetaFontName
            tWebMetaFontSize = oWebMetaFontSize
            tWebMetaFontWeight = oWebMetaFontWeight
            tWebMetaFontColor = oWebMetaFontColor

            tWebFindFontName = oWebFindFontName
            tWebFindFontSize = oWebFindFontSize
            tWebFindFontWeight = oWebFindFontWeight
            tWebFindFontColor = oWebFindFontColor

            tWebHeadFontName = oWebHeadFontName
            tWebHeadFontSize = oWebHeadFontSize
            tWebHeadFontWeight = oWebHeadFontWeight
            tWebHeadFontColor = oWebHeadFontColor

            tWebCountFontName = oWebCountFontName
            tWebCountFontSize = oWebCountFontSize
            tWebCountFontWeight = oWebCountFontWeight
            tWebCountFontColor = oWebCountFontColor

            tWebViewFontName = oWebViewFontName
            tWebViewFontSize = oWebViewFontSize
            tWebViewFontWeight = oWebViewFontWeight
            tWebViewFontColor = oWebViewFontColor

            tWebOtherFontName = oWebOtherFontName
            tWebOtherFontSize = oWebOtherFontSize
            tWebOtherFontWeight = oWebOtherFontWeight
            tWebOtherFontColor = oWebOtherFontColor

            tWebPagesFontName = oWebPagesFontName
            tWebPagesFontSize = oWebPagesFontSize
            tWebPagesFontWeight = oWebPagesFontWeight
            tWebPagesFontColor = oWebPagesFontColor

            tWebTitleFontName = oWebTitleFontName
            tWebTitleFontSize = oWebTitleFontSize
            tWebTitleFontWeight = oWebTitleFontWeight
            tWebTitleFontColor = oWebTitleFontColor

            tWebDescFontName = oWebDescFontName
            tWebDescFontSize = oWebDescFontSize
            tWebDescFontWeight = oWebDescFontWeight
            tWebDescFontColor = oWebDescFontColor

            tWebLinkFontName = oWebLinkFontName
            tWebLinkFontSize = oWebLinkFontSize
            tWebLinkFontWeight = oWebLinkFontWeight
            tWebLinkFontColor = oWebLinkFontColor

            tWebTestFontName = oWebTestFontName
            tWebTestFontSize = oWebTestFontSize
            tWebTestFontWeight = oWebTestFontWeight
            tWebTestFontColor = oWebTestFontColor

            tWebTLinksFontName = oWebTLinksFontName
            tWebTLinksFontSize = oWebTLinksFontSize
            tWebTLinksFontWeight = oWebTLinksFontWeight
            tWebTLinksFontColor = oWebTLinksFontColor

            tWebSourceFontName = oWebSourceFontName
            tWebSourceFontSize = oWebSourceFontSize
            tWebSourceFontWeight = oWebSourceFontWeight
            tWebSourceFontColor = oWebSourceFontColor

        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the sample search entry from WebSample.xml in the application folder and builds the
    ''' two sorted views the sample page draws on. It then looks up the entry's provider group.
    ''' </summary>
    Private Sub LoadSample()
        Try
            ' read the sample entry
            Data.ReadSearchEntry(Globals.sAppPath & "WebSample.xml", SampleEntry)

            ' load links table for sorting and display
            Dim dtLinks As DataTable = SampleEntry.MetaResults.Tables("Links")
            Dim dtPLink As DataTable = SampleEntry.MetaResults.Tables("ProviderLinks")

            ' Links are ordered highest rank first.
            dvSampleLinkRank = New DataView(dtLinks)
            dvSampleLinkRank.Sort = "Rank DESC"

            ' The URL sort is required because Sources calls FindRows on this view, and
            ' DataView.FindRows searches by the view's sort column. LoadSample must therefore run
            ' before Sources.
            dvSamplePLinkURL = New DataView(dtPLink)
            dvSamplePLinkURL.Sort = "URL ASC"

            SampleGroup = Classes.FindProviderGroup(SampleEntry.ProviderGroup, Nothing)
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds views over a caller's results dataset: dvLink in the table's own order, dvLinkURL by
    ''' URL and dvPLinkProvider by provider name. Both the Links and ProviderLinks tables must
    ''' exist. If either is missing, no view is replaced and the previous ones stay in use.
    ''' </summary>
    Public Sub MakeDataViews(ByVal dsLinks As DataSet)
        ' set current dataset and create default data views
        Dim dtLinks As DataTable = dsLinks.Tables("Links")
        Dim dtPLink As DataTable = dsLinks.Tables("ProviderLinks")

        Try
            If Not dtLinks Is Nothing And Not dtPLink Is Nothing Then
                dvLink = New DataView(dtLinks)
                ' initially leave everything sorted by the order found
                dvLink.Sort = ""

                dvLinkURL = New DataView(dtLinks)
                dvLinkURL.Sort = "URL ASC"

                dvPLinkProvider = New DataView(dtPLink)
                dvPLinkProvider.Sort = "Provider ASC"
            End If
            Exit Sub

        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns "Found by: " followed by the providers that found URL in the sample data, sorted
    ''' regardless of case and joined with commas. It reuses the shared colSources collection,
    ''' clearing it first. A URL with no rows gives an empty array, the loop from 0 to -1 never
    ''' runs, and the result is just "Found by: ". On any error the result is Nothing.
    ''' </summary>
    Public Function Sources(ByVal URL As String) As String
        ' return comma delimited string of all sources which found the specified URL
        Dim rwProviders() As DataRowView, rwProvider As DataRowView
        Dim sProvider As String, sSources As String = ""
        Dim iSource As Short

        Try
            ' clear sources cache
            colSources.Clear()

            ' get all providers who found this url - they are sorted by URL so they are grouped together
            ' so just add them to the collection of sources
            rwProviders = dvSamplePLinkURL.FindRows(URL)
            For iSource = LBound(rwProviders) To UBound(rwProviders)
                rwProvider = rwProviders(iSource)
                AddSource(rwProvider.Item("Provider"))
            Next

            ' For providers found in the order cat, Ant, bee, AddSource keeps them as Ant, bee,
            ' cat, giving "Found by: Ant, bee, cat". The separator goes only before the second and
            ' later names.
            For Each sProvider In colSources
                If Len(sSources) > 0 Then
                    sSources = sSources & ", "
                End If
                sSources = sSources & sProvider
            Next sProvider

            ' build source string
            Return "Found by: " & sSources

        Catch ex As Exception
            Globals.LogError(ex)

            ' if an error assume no sources
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Inserts Source into colSources, keeping it in ascending order of upper-cased text. A name
    ''' greater than the last entry is appended at once, saving the scan; otherwise it goes in front
    ''' of the first entry it sorts below. A name equal, ignoring case, to the last entry passes
    ''' neither test and is not added.
    ''' </summary>
    Public Sub AddSource(ByVal Source As String)
        ' add Source to source collection if not already present
        Dim iItem As Integer, sProvider As String

        Try
            If colSources.Count = 0 Then
                ' first item is always added
                colSources.Add(Source)
            Else
                ' check to see if it belongs at the end
                sProvider = colSources.Item(colSources.Count)
                If UCase$(Source) > UCase$(sProvider) Then
                    colSources.Add(Source)
                Else
                    ' find where this one belongs
                    For iItem = 1 To colSources.Count
                        sProvider = colSources.Item(iItem)
                        If UCase$(Source) < UCase$(sProvider) Then
                            ' The third argument is Before, so the new name lands at position
                            ' iItem and later entries shift down. For example, adding bee to [Ant,
                            ' cat] stops at cat (index 2) and gives [Ant, bee, cat].
                            colSources.Add(Source, , iItem)
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Globals.LogError(ex)
        End Try
    End Sub

#End Region

End Class
