' Saves the current search result, a focused link or a tab's page as a favorite, and checks sites
' before opening them. Internet Explorer favorites are written as .url files in a folder, and
' Opera favorites are written by rewriting its bookmark file. A site check loads a checker page in
' wbSiteCheck, and tmrPretest polls bSiteChecking and bSitePassed until it can open the page, show
' the result or give up. Multiple results are opened one per tmrLinkLaunch tick. TakeDefaultAction
' sends each URL to the launcher for DefaultBrowser. ShowFavoriteFolders must run before
' AddFavorite, because tvwFavs.Tag holds the browser type and each node's Tag holds its folder.
#Region "Imports"

Imports System.Data.OleDb
Imports System.Threading
Imports System.IO
Imports System.Runtime.InteropServices

#End Region

Partial Public Class frmSelvaDor
    Inherits System.Windows.Forms.Form

#Region "Properties/Declarations"

#End Region

#Region "Favorite Management"

    Private Sub tsmAddFavoriteB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAddFavoriteB.Click

        Try

            ' The focused-link source only takes effect while a web page is showing; otherwise
            ' AddFavorite falls back to CurrentResult. Only the Internet Explorer folder tree is
            ' offered from this menu item.
            FavSource = FavSources.FS_LINK
            ShowFavoriteFolders(BrowserTypes.BT_EXPLORER)

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tsmAddLinkToScrapBookB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAddLinkToScrapBookB.Click

        Try
            Dim ActiveBrowser As WebBrowser = CurrentBrowser()
            If Not ActiveBrowser Is Nothing Then
                ' Each scrapbook entry is the link's visible text, its URL pulled from the
                ' element's HTML, and a blank line that separates it from the next entry.
                AddEntryToScrapBook(ActiveBrowser.Document.ActiveElement.OuterText & vbNewLine & ExtractURL(ActiveBrowser.Document.ActiveElement.OuterHtml) & vbNewLine & vbNewLine)
            End If
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the folder tree for one browser and overlays the favorites panel on the results box.
    ''' If the listing adds no node, Nodes(0) throws, the error is logged and the panel stays
    ''' hidden.
    ''' </summary>
    Private Sub ShowFavoriteFolders(ByVal BrowserType As BrowserTypes)

        Try

            tvwFavs.Nodes.Clear()
            ' btnFavAdd and the double-click handler read this value later as the target browser
            ' type.
            tvwFavs.Tag = BrowserType

            Select Case BrowserType
                Case BrowserTypes.BT_EXPLORER
                    ListIEFolders(sIEFavoritesPath, tvwFavs.Nodes)
                Case BrowserTypes.BT_FIREFOX
                    ListFireFoxFolders(tvwFavs.Nodes)
                Case BrowserTypes.BT_OPERA
                    ListOperaFolders(tvwFavs.Nodes)
            End Select

            tvwFavs.Nodes(0).ExpandAll()

            With pnlFavs
                .Parent = pnlResultsMain
                .Location = New Point(0, rtfResults.Top)
                .Height = rtfResults.Height
                ' The tree is 29 pixels shorter than the panel, which leaves that strip of the
                ' panel below it.
                tvwFavs.Height = pnlFavs.Height - 29
                .Visible = True
                .BringToFront()
            End With

            tvwFavs.Focus()

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub btnFavAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavAdd.Click

        Try

            ' The selected node's Tag is the destination folder, so a selection is required before
            ' adding.
            If tvwFavs.SelectedNode Is Nothing Then
                MsgBox("Please select a destination folder")
            Else
                AddFavorite(tvwFavs.Tag, tvwFavs.SelectedNode.Text, tvwFavs.SelectedNode.Tag)
            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub btnFavsClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFavsClose.Click

        Try
            pnlFavs.Visible = False
        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tvwFavs_NodeMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvwFavs.NodeMouseDoubleClick

        Try

            AddFavorite(tvwFavs.Tag, tvwFavs.SelectedNode.Text, tvwFavs.SelectedNode.Tag)

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Picks the URL and title from one of three sources. A tab source uses the provider page's
    ''' address with MenuTab as the title. A link source, while a page is showing, uses the focused
    ''' element. Any other case uses CurrentResult. The panel is hidden afterwards whether or not
    ''' the add went ahead.
    ''' </summary>
    Private Sub AddFavorite(ByVal BrowserType As BrowserTypes, ByVal Name As String, ByVal Folder As String)

        Try

            If FavSource = FavSources.FS_TAB OrElse BrowserShowing() Then

                ' With a web page showing, FS_LINK takes the focused link element. A tab takes its
                ' provider page's address, with MenuTab as the title.
                If FavSource = FavSources.FS_LINK Then

                    Dim ActiveBrowser As WebBrowser = CurrentBrowser()
                    If Not ActiveBrowser Is Nothing Then

                        Select Case BrowserType

                            Case BrowserTypes.BT_EXPLORER
                                ' ExtractURL pulls the address from the focused element's HTML,
                                ' and its OuterText becomes the favorite's name.
                                AddIEFavorite(ExtractURL(ActiveBrowser.Document.ActiveElement.OuterHtml), ActiveBrowser.Document.ActiveElement.OuterText, Folder)

                            Case BrowserTypes.BT_FIREFOX
                                AddFireFoxFavorite(ExtractURL(ActiveBrowser.Document.ActiveElement.OuterHtml), ActiveBrowser.Document.ActiveElement.OuterText, Folder)

                            Case BrowserTypes.BT_OPERA
                                AddOperaFavorite(ExtractURL(ActiveBrowser.Document.ActiveElement.OuterHtml), ActiveBrowser.Document.ActiveElement.OuterText, Folder)

                        End Select

                    End If

                Else

                    Dim CurrentBrowser As WebBrowser = ProviderBrowser(MenuTab)
                    If Not CurrentBrowser Is Nothing Then

                        Select Case BrowserType

                            Case BrowserTypes.BT_EXPLORER
                                AddIEFavorite(CurrentBrowser.Url.ToString, MenuTab, Folder)

                            Case BrowserTypes.BT_FIREFOX
                                AddFireFoxFavorite(CurrentBrowser.Url.ToString, MenuTab, Folder)

                            Case BrowserTypes.BT_OPERA
                                AddOperaFavorite(CurrentBrowser.Url.ToString, MenuTab, Folder)

                        End Select

                    End If

                End If

            Else

                Select Case BrowserType

                    Case BrowserTypes.BT_EXPLORER
                        AddIEFavorite(CurrentResult.URL, CurrentResult.Title, Folder)

                    Case BrowserTypes.BT_FIREFOX
                        AddFireFoxFavorite(CurrentResult.URL, CurrentResult.Title, Folder)

                    Case BrowserTypes.BT_OPERA
                        AddOperaFavorite(CurrentResult.URL, CurrentResult.Title, Folder)

                End Select

            End If

            pnlFavs.Visible = False

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True once the .url file is written, and False if the user cancels or an error is
    ''' logged. An existing file of the same name triggers an overwrite prompt. The duplicate-URL
    ''' scan runs only for a new name and only when bCheckFavURLs is set.
    ''' </summary>
    Private Function AddIEFavorite(ByVal URL As String, ByVal Title As String, ByVal Folder As String) As Boolean

        Try

            ' The title goes through FixFileName before use, e.g. Folder "C:\Favs" and title
            ' "News" give "C:\Favs\News.url".
            Dim FullName As String = Folder & "\" & FixFileName(Title) & ".url"
            If Dir(FullName) <> Nothing Then

                If MsgBox("A Favorite by that name already exists in this folder, would you like to replace it?", MsgBoxStyle.OkCancel, "Confirm overwrite") <> MsgBoxResult.Ok Then
                    Return False
                End If

            Else

                If bCheckFavURLs Then

                    Dim ExistingName As String = IEFavURLExists(URL, Folder)
                    If ExistingName <> Nothing Then

                        If MsgBox("A Favorite [" & ExistingName & "] with that URL already exists in this folder, would you still like to add this version?", MsgBoxStyle.OkCancel, "Duplicate URL Detected") <> MsgBoxResult.Ok Then
                            Return False
                        End If

                    End If

                End If

            End If

            ' StreamWriter replaces any existing file, which is why the overwrite prompt comes
            ' first.
            Dim swFile As New StreamWriter(FullName)
            ' Writes the minimal shortcut format: the [InternetShortcut] section header followed
            ' by a URL= line.
            swFile.Write("[InternetShortcut]" & vbNewLine & "URL=" & URL & vbNewLine)
            swFile.Close()
            swFile.Dispose()

            Return True

        Catch ex As Exception
            LogError(ex)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Returns the file name, extension included, of the first .url file in Folder whose URL
    ''' matches, ignoring case. Returns Nothing when there is no match or after a logged error.
    ''' Subfolders are not searched.
    ''' </summary>
    Private Function IEFavURLExists(ByVal URL As String, ByVal Folder As String) As String

        Try

            Dim diFav As New DirectoryInfo(Folder)
            Dim FavFiles As FileInfo() = diFav.GetFiles("*.url")

            Dim fiFav As FileInfo
            Dim srFav As StreamReader
            Dim line As String

            URL = UCase(URL)

            For Each fiFav In FavFiles

                srFav = New StreamReader(fiFav.FullName)
                Try
                line = srFav.ReadLine()

                Do While line IsNot Nothing

                    ' Only the first line starting with URL= in each file is compared; the Exit Do
                    ' below moves on to the next file after a mismatch.
                    If InStr(line, "URL=", CompareMethod.Text) = 1 Then

                        If UCase(Strings.Right(line, Len(line) - 4)) = URL Then
                            Return fiFav.Name
                        Else
                            Exit Do
                        End If

                    End If

                    line = srFav.ReadLine()
                Loop

                Finally
                ' The Finally closes each reader even when the Return inside the loop exits early
                ' with a match.
                srFav.Close()
                srFav.Dispose()
                End Try

            Next

            Return Nothing

        Catch ex As Exception
            LogError(ex)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Builds a backslash path from the selected node up to, but not including, the root. For
    ''' example, root &gt; Links &gt; News gives "Links\News". With the root or no node selected it
    ''' returns Nothing.
    ''' </summary>
    Private Function CurrentIEFavFolder() As String

        Dim CurrentName As String = Nothing
        Dim CurrentNode As TreeNode = tvwFavs.SelectedNode

        Try

            Do While Not CurrentNode Is Nothing AndAlso Not CurrentNode.Parent Is Nothing
                If Len(CurrentName) > 0 Then CurrentName = "\" & CurrentName
                CurrentName = CurrentNode.Text & CurrentName
                CurrentNode = CurrentNode.Parent
            Loop

            Return CurrentName

        Catch ex As Exception
            LogError(ex)
        End Try

        Return CurrentName

    End Function

    Private Sub AddFireFoxFavorite(ByVal URL As String, ByVal Title As String, ByVal Folder As String)

        Try

            ' The Firefox path only closes the favorites panel.
            pnlFavs.Visible = False

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub AddOperaFavorite(ByVal URL As String, ByVal Title As String, ByVal Folder As String)

        Try

            ' With no folder passed in, the selected tree node's Tag is used, so a node must be
            ' selected here.
            If Folder = Nothing Then
                Folder = tvwFavs.SelectedNode.Tag
            End If

            ' The new entry's ID is one above the highest ID that OperaHighID reports.
            WriteOperaFav(URL, Title, Folder, OperaHighID() + 1)
            pnlFavs.Visible = False

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Copies opera6.adr line by line into newfavs.tmp, inserting the #URL block at the end of the
    ''' matching folder. The original is kept as newfavs.sav and the temporary file takes its name.
    ''' Nothing happens when the Opera favorites directory is missing.
    ''' </summary>
    Private Function WriteOperaFav(ByVal URL As String, ByVal Title As String, ByVal Folder As String, ByVal ID As Short) As Boolean

        Try

            Dim FolderNames As New Collection
            Dim StartPos As Short
            Dim srFile As StreamReader
            Dim swFile As StreamWriter
            Dim Line As String

            If Dir(sOperaFavoritesPath, FileAttribute.Directory) <> Nothing Then

                ' FolderNames works as a stack of the open folders, starting at the root name.
                ' Folder must equal the names joined with no separator, e.g. "Favorites" then
                ' "News" gives "FavoritesNews".
                FolderNames.Add("Favorites")

                srFile = New StreamReader(sOperaFavoritesPath & "opera6.adr")
                swFile = New StreamWriter(sOperaFavoritesPath & "newfavs.tmp")

                Line = MoveLine(srFile, swFile)

                Do While Not srFile.EndOfStream

                    If Strings.Left(Line, 7) = "#FOLDER" Then

                        ' Lines are copied through until the folder's NAME= line; lines of five
                        ' characters or fewer are passed over without checking.
                        Do While Not srFile.EndOfStream

                            Line = srFile.ReadLine()
                            swFile.WriteLine(Line)

                            If Len(Line) > 5 Then

                                StartPos = InStr(Line, "NAME=", CompareMethod.Text)
                                If StartPos <> 0 Then

                                    ' Check for trash folder or one of it's direct descendents
                                    If InStr(Line, "NAME=Trash", CompareMethod.Text) <> 0 Then
                                        ' SkipOperaTrashFolders is handed both streams, so it
                                        ' moves past the Trash folder and any folders directly
                                        ' inside it without adding them to FolderNames.
                                        SkipOperaTrashFolders(srFile, swFile)
                                    Else

                                        ' Takes the text after "NAME=", e.g. a tab plus
                                        ' "NAME=News" has StartPos 2 and length 10, so the
                                        ' rightmost 10-2-4=4 characters give "News".
                                        FolderNames.Add(Strings.Right(Line, Len(Line) - StartPos - 4))
                                        If CurrentName(FolderNames) = Folder Then
                                            System.Diagnostics.Debug.WriteLine("Found folder at line: " & Line)

                                            ' Get thtrough any folders and sub folders
                                            Line = srFile.ReadLine()
                                            Dim Depth As Integer = 0
                                            ' Copies the folder's remaining contents. Depth counts
                                            ' nested #FOLDER openings against their "-" closings,
                                            ' so the loop stops at the "-" that closes the target
                                            ' folder itself, which is not written yet.
                                            Do While Line IsNot Nothing AndAlso Not (Depth = 0 AndAlso Trim(Line) = "-")
                                                If Strings.Left(Trim(Line), 7) = "#FOLDER" Then Depth += 1
                                                If Trim(Line) = "-" Then Depth -= 1
                                                swFile.WriteLine(Line)
                                                Line = srFile.ReadLine()
                                            Loop

                                            ' Patch in the new favorite
                                            swFile.WriteLine("#URL")
                                            ' Each field in the block is indented with a tab,
                                            ' matching the entries read from the file.
                                            swFile.WriteLine(vbTab & "ID=" & ID.ToString)
                                            swFile.WriteLine(vbTab & "NAME=" & Title)
                                            swFile.WriteLine(vbTab & "URL=" & URL)
                                            swFile.WriteLine("")

                                            ' Just need to write the rest of the fie
                                            swFile.WriteLine("-")
                                        End If

                                    End If

                                    ' Leaves the inner read loop once a NAME= line is handled,
                                    ' whether or not the folder matched, and goes back to copying
                                    ' the file.
                                    Exit Do

                                End If

                            End If

                        Loop

                    End If

                    Line = MoveLine(srFile, swFile)
                    ' A "-" line closes the innermost open folder, so the last name is popped;
                    ' Collection is 1-based, so Count is the last index.
                    If Line = "-" Then FolderNames.Remove(FolderNames.Count)

                Loop

                ' Both files must be closed before the renames below, since they are still open.
                srFile.Close()
                srFile.Dispose()

                swFile.Close()
                swFile.Dispose()

                ' Any older backup is deleted first, because Rename fails when the target name
                ' already exists.
                If Dir(sOperaFavoritesPath & "newfavs.sav", FileAttribute.Normal) <> Nothing Then
                    Kill(sOperaFavoritesPath & "newfavs.sav")
                End If

                Rename(sOperaFavoritesPath & "opera6.adr", sOperaFavoritesPath & "newfavs.sav")
                Rename(sOperaFavoritesPath & "newfavs.tmp", sOperaFavoritesPath & "opera6.adr")

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Function

    ''' <summary>
    ''' Copies one line to the writer unchanged and returns it trimmed, so markers like "-" match
    ''' however they are indented. Returns Nothing after a logged read or write error.
    ''' </summary>
    Private Function MoveLine(ByVal Reader As StreamReader, ByVal Writer As StreamWriter) As String

        Try

            Dim Line As String = Reader.ReadLine
            Writer.WriteLine(Line)
            Return Trim(Line)

        Catch ex As Exception
            LogError(ex)
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Joins the stacked folder names with no separator, and the result is compared with the Folder
    ''' passed to WriteOperaFav.
    ''' </summary>
    Private Function CurrentName(ByVal FolderNames As Collection) As String

        Dim sReturn As String = ""

        Try

            Dim FolderName As String
            For Each FolderName In FolderNames
                sReturn &= FolderName
            Next

            Return sReturn

        Catch ex As Exception
            LogError(ex)
        End Try

        Return Nothing


    End Function

#End Region

#Region "Site Checking"

    ''' <summary>
    ''' With pre-testing on, or for a check-only request, this loads the checker page and leaves
    ''' tmrPretest to finish the job. Otherwise it opens the result at once. Only the three checker
    ''' names below start a check.
    ''' </summary>
    Private Sub LaunchResultLink(ByVal CheckOnly As Boolean)

        Try

            ' tmrPretest_Tick reads this flag to choose between just showing the result and going
            ' on to open the site.
            bCheckOnly = CheckOnly

            If bPreTest = True Or CheckOnly Then

                lblStatusBar.Text = "Checking site..."

                Select Case CurrentSiteChecker.Name

                    Case "Web Of Trust"
                        ' The retry count is reset and the timer started before navigating, so
                        ' each check gets a full timeout window.
                        PretestTry = 0
                        tmrPretest.Enabled = True
                        Dim Target As String = CurrentSiteChecker.URL
                        If InStr(Target, "~~~") <> 0 Then
                            Target = Target.Replace("~~~", PrepTestURL(CurrentResult.URL))
                        Else
                            Target &= PrepTestURL(CurrentResult.URL)
                        End If
                        InitSiteCheck(CheckOnly, CurrentResult.URL)
                        wbSiteCheck.Navigate(Target)

                    Case "McAfee SiteAdvisor"
                        PretestTry = 0
                        tmrPretest.Enabled = True
                        Dim Target As String = CurrentSiteChecker.URL
                        If InStr(Target, "~~~") <> 0 Then
                            Target = Target.Replace("~~~", PrepTestURL(CurrentResult.URL))
                        Else
                            Target &= PrepTestURL(CurrentResult.URL)
                        End If
                        InitSiteCheck(CheckOnly, CurrentResult.URL)
                        wbSiteCheck.Navigate(Target)

                    Case "Norton Safe Web"
                        PretestTry = 0
                        tmrPretest.Enabled = True
                        Dim Target As String = CurrentSiteChecker.URL
                        If InStr(Target, "~~~") <> 0 Then
                            Target = Target.Replace("~~~", PrepTestURL(CurrentResult.URL))
                        Else
                            Target &= PrepTestURL(CurrentResult.URL)
                        End If
                        InitSiteCheck(CheckOnly, CurrentResult.URL)
                        wbSiteCheck.Navigate(Target)

                End Select

            Else

                lblStatusBar.Text = ""
                TakeDefaultAction()

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Runs a check-only site test for any address, skipping the check when the stripped address is
    ''' empty. Unlike LaunchResultLink, it passes the stripped address to InitSiteCheck.
    ''' </summary>
    Private Sub TestWebLink(ByVal TargetURL As String)

        Try

            TargetURL = PrepTestURL(TargetURL)
            If TargetURL <> Nothing Then

                bCheckOnly = True

                lblStatusBar.Text = "Checking site..."

                PretestTry = 0
                tmrPretest.Enabled = True
                Dim Target As String = CurrentSiteChecker.URL
                If InStr(Target, "~~~") <> 0 Then
                    Target = Target.Replace("~~~", TargetURL)
                Else
                    Target &= TargetURL
                End If

                InitSiteCheck(True, TargetURL)
                wbSiteCheck.Navigate(Target)

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Function PrepWOTURL(ByVal URL As String) As String

        Try

            If Len(URL) < 4 OrElse UCase(Strings.Left(URL, 4)) <> "HTTP" Then
                Return "http://" & URL
            End If

        Catch ex As Exception
            LogError(ex)
        End Try

        Return URL

    End Function

    Private Function PrepTestURL(ByVal URL As String) As String

        Try

            If Len(URL) < 8 Then
                Return URL
            ElseIf UCase(Strings.Left(URL, 7)) = "HTTP://" Then
                Return Strings.Right(URL, Len(URL) - 7)
            ElseIf UCase(Strings.Left(URL, 8)) = "HTTPS://" Then
                Return Strings.Right(URL, Len(URL) - 8)
            End If

        Catch ex As Exception
            LogError(ex)
        End Try

        Return URL

    End Function

    ''' <summary>
    ''' Polls for the check result on each tick. The check is abandoned on the eleventh tick after
    ''' the counter is reset, so the timeout is eleven of the timer's intervals.
    ''' </summary>
    Private Sub tmrPretest_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPretest.Tick

        Try

            PretestTry += 1

            If PretestTry > 10 Then

                ' We haven't received a response from the site checker
                tmrPretest.Enabled = False
                lblStatusBar.Text = ""

                If bCheckOnly Then
                    MsgBox("There was no respsonse from " & CurrentSiteChecker.Caption)
                ElseIf MsgBox("There was no respsonse from " & CurrentSiteChecker.Caption & ", open the site anyway?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    TakeDefaultAction()
                End If

            ElseIf Not bSiteChecking Then

                lblStatusBar.Text = ""
                tmrPretest.Enabled = False

                If bSitePassed Then

                    If bCheckOnly Then
                        ' Was a single site check request or a failed navigation that downgrades to
                        ' just a site check of the original. Either way show the result as with any
                        ' other check
                        ShowSiteCheckPanel()
                    Else
                        ' Check on navigate that has passed, continue with navigation
                        TakeDefaultAction(True, TestedURL)
                    End If
                Else
                    ' A failed check always shows the checker page instead of opening the site,
                    ' whether or not only a check was requested.
                    ShowSiteCheckPanel()
                End If

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub ShowSiteCheckPanel()

        Try

            With pnlSiteCheck
                .Visible = True
                .BringToFront()
            End With
            wbSiteCheck.Focus()

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

#Region "Multi Launch"

    ''' <summary>
    ''' One result opens straight away. Several results are queued on tmrLinkLaunch, so the first of
    ''' them only opens after one WebLaunchDelay interval.
    ''' </summary>
    Private Sub LaunchLinks()

        Try

            GetCurrentResults()

            If CurrentResults.Count = 1 Then
                TakeDefaultAction()
            Else
                tmrLinkLaunch.Interval = WebLaunchDelay
                tmrLinkLaunch.Start()
            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub tmrLinkLaunch_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrLinkLaunch.Tick

        Try

            If CurrentResults.Count = 0 Then
                tmrLinkLaunch.Stop()
            Else

                ' The local CurrentResult hides the form's field of the same name. Collection
                ' indexes start at 1, so this takes the oldest queued result before removing it.
                Dim CurrentResult As Result = CurrentResults(1)
                CurrentResults.Remove(1)

                TakeDefaultAction(True, FixURL(CurrentResult.URL))

            End If

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Routes to the tab or window launcher for DefaultBrowser. A Nothing URL lets the launcher
    ''' fall back to CurrentResult, and FromMini is passed only to the window launchers.
    ''' </summary>
    Public Sub TakeDefaultAction(Optional ByVal bNewTab As Boolean = True, Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Try

            Select Case DefaultBrowser

                Case BrowserTypes.BT_EXPLORER
                    If bNewTab Then
                        NewExplorerTab(URL)
                    Else
                        NewExplorerWindow(URL, FromMini)
                    End If

                Case BrowserTypes.BT_FIREFOX
                    If bNewTab Then
                        NewFireFoxTab(URL)
                    Else
                        NewFireFoxWindow(URL, FromMini)
                    End If

                Case BrowserTypes.BT_OPERA
                    If bNewTab Then
                        NewOperaTab(URL)
                    Else
                        NewOperaWindow(URL, FromMini)
                    End If

                Case BrowserTypes.BT_FLOCK
                    If bNewTab Then
                        NewFlockTab(URL)
                    Else
                        NewFlockWindow(URL, FromMini)
                    End If

                Case BrowserTypes.BT_CHROME
                    If bNewTab Then
                        NewChromeTab(URL)
                    Else
                        NewChromeWindow(URL, FromMini)
                    End If

                Case BrowserTypes.BT_USER
                    If bNewTab Then
                        NewUserTab(URL)
                    Else
                        NewUserWindow(URL, FromMini)
                    End If

            End Select

        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub NewExplorerTab(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Try

            ' The form is made topmost before launching; when launched from elsewhere than the
            ' mini view, tmrTopMostEnd is then enabled.
            TopMost = True

            If URL = Nothing Then
                URL = FixURL(CurrentResult.URL)
            End If

            If URL <> Nothing Then
                URL = LaunchableURL(URL)
            End If

            If URL <> Nothing Then
                ' Process.Start on a bare http or https URL lets the shell open it with the
                ' system's registered handler, while the window variant names iexplore.exe
                ' explicitly.
                Process.Start(URL)

                If Not FromMini Then
                    tmrTopMostEnd.Enabled = True
                End If
            End If


        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Sub NewExplorerWindow(Optional ByVal URL As String = Nothing, Optional ByVal FromMini As Boolean = False)

        Try

            TopMost = True

            If URL = Nothing Then
                URL = FixURL(CurrentResult.URL)
            End If

            If URL <> Nothing Then
                URL = LaunchableURL(URL)
            End If

            If URL <> Nothing Then
                Process.Start("iexplore.exe", URL)

                If Not FromMini Then
                    tmrTopMostEnd.Enabled = True
                End If
            End If


        Catch ex As Exception
            LogError(ex)
        End Try

    End Sub

    Private Function LaunchableURL(ByVal URL As String) As String

        Dim Target As Uri = Nothing

        If Not Uri.TryCreate(URL, UriKind.Absolute, Target) Then
            If Not Uri.TryCreate(PrepWOTURL(URL), UriKind.Absolute, Target) Then
                Return Nothing
            End If
        End If

        If Target.Scheme = Uri.UriSchemeHttp OrElse Target.Scheme = Uri.UriSchemeHttps Then
            Return Target.AbsoluteUri
        End If

        Return Nothing

    End Function

#Region "Links Panel - Add Favorite"

#End Region

#Region "Link Data and Commands"

#End Region

End Class
