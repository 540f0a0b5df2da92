Imports System.Net
Imports System.IO
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.ComponentModel

Partial Public Module Globals

    '---------------------------------------------------------
    '       browsers detected on this machine

    Public Function BrowserReady() As Boolean
        Try
            Select Case ResultsDest
                Case BrowserTypes.BT_EXPLORER
                    Return UBound(System.Diagnostics.Process.GetProcessesByName("iexplore")) > -1
                Case BrowserTypes.BT_FIREFOX
                    Return UBound(System.Diagnostics.Process.GetProcessesByName("firefox")) > -1
                Case BrowserTypes.BT_OPERA
                    Return UBound(System.Diagnostics.Process.GetProcessesByName("opera")) > -1
                Case BrowserTypes.BT_FLOCK
                    Return UBound(System.Diagnostics.Process.GetProcessesByName("flock")) > -1
                Case BrowserTypes.BT_CHROME
                    Return UBound(System.Diagnostics.Process.GetProcessesByName("chrome")) > -1
            End Select

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function

    Public Sub LaunchBrowser()
        Try
            ' Each path variable is joined straight onto the executable name, so it must be empty
            ' or end in a path separator, as in "C:\Browser\" & "chrome.exe". Only the five fixed
            ' browsers are started; BT_USER, BT_NONE and other values start nothing. When
            ' Process.Start throws, for example because the file is missing, the exception is
            ' logged rather than raised.
            Select Case ResultsDest
                Case BrowserTypes.BT_EXPLORER
                    System.Diagnostics.Process.Start(sExplorerPath & "iexplore.exe")
                Case BrowserTypes.BT_FIREFOX
                    System.Diagnostics.Process.Start(sFireFoxPath & "firefox.exe")
                Case BrowserTypes.BT_OPERA
                    System.Diagnostics.Process.Start(sOperaPath & "opera.exe")
                Case BrowserTypes.BT_FLOCK
                    System.Diagnostics.Process.Start(sFlockPath & "flock.exe")
                Case BrowserTypes.BT_CHROME
                    System.Diagnostics.Process.Start(sChromePath & "chrome.exe")
            End Select

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub AddSearchForms()
        Dim dsXML As New DataSet
        Dim sXML As String
        Dim dinfForms As DirectoryInfo
        Try
            dinfForms = New DirectoryInfo(sFormsPath)
            Dim aryDirs() As DirectoryInfo = dinfForms.GetDirectories()
            ' Each immediate subfolder of sFormsPath counts as a search form only if it holds an
            ' XML file named after itself, so Forms\News is used when Forms\News\News.xml exists.
            ' Dir returns an empty string when the file is missing, and such folders are skipped.
            For Each dirProvider As DirectoryInfo In aryDirs
                sXML = dirProvider.FullName & "\" & dirProvider.Name & ".xml"
                If Dir(sXML) <> vbNullString Then
                    ' The same name and path go to both the main and the mini window, so their
                    ' form lists stay in step; the name is what FileNameOnly gives with EXT_DROP,
                    ' here "News".
                    frmSelvaDor.AddSearchForm(FileNameOnly(sXML, FileNameExt.EXT_DROP), sXML)
                    frmMiniFind.AddSearchForm(FileNameOnly(sXML, FileNameExt.EXT_DROP), sXML)
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub SaveOnExit()
        Try
            ' The user configuration is written first; if that throws, the catch also skips saving
            ' the scrapbook page.
            SaveUserConfig()
            frmScrapBook.SaveCurrentPage("SaveOnExit")
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub SetExlporerAvailability()
        Try
            ' The four fixed-browser setters share one pattern: a browser's menu items in the mini
            ' and main windows are enabled only when its executable is found on disk, so a missing
            ' browser stays visible but cannot be chosen.
            Dim bAvail As Boolean = ExlporerExists()
            frmMiniFind.tsmResultsExplorer.Enabled = bAvail
            frmSelvaDor.tsmOpenLinkExplorerE.Enabled = bAvail
            frmSelvaDor.tsmOpenLinkExplorerB.Enabled = bAvail
            frmSelvaDor.tsmDefaultBrowseExplorer.Enabled = bAvail
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub SetFireFoxAvailability()
        Try
            Dim bAvail As Boolean = FireFoxExists()
            frmMiniFind.tsmResultsFireFox.Enabled = bAvail
            frmSelvaDor.tsmOpenLinkFireFoxE.Enabled = bAvail
            frmSelvaDor.tsmOpenLinkFireFoxB.Enabled = bAvail
            frmSelvaDor.tsmDefaultBrowseFireFox.Enabled = bAvail
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub SetOperaAvailability()
        Try
            Dim bAvail As Boolean = OperaExists()
            frmMiniFind.tsmResultsOpera.Enabled = bAvail
            frmSelvaDor.tsmOpenLinkOperaE.Enabled = bAvail
            frmSelvaDor.tsmOpenLinkOperaB.Enabled = bAvail
            frmSelvaDor.tsmDefaultBrowseOpera.Enabled = bAvail
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub SetFlockAvailability()
        Try
            Dim bAvail As Boolean = FlockExists()
            frmMiniFind.tsmResultsFlock.Enabled = bAvail
            frmSelvaDor.tsmOpenLinkFlockE.Enabled = bAvail
            frmSelvaDor.tsmOpenLinkFlockB.Enabled = bAvail
            frmSelvaDor.tsmDefaultBrowseFlock.Enabled = bAvail
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub SetChromeAvailability()
        Try
            Dim bAvail As Boolean = ChromeExists()
            frmMiniFind.tsmResultsChrome.Enabled = bAvail
            frmSelvaDor.tsmOpenLinkChromeE.Enabled = bAvail
            frmSelvaDor.tsmOpenLinkChromeB.Enabled = bAvail
            frmSelvaDor.tsmDefaultBrowseChrome.Enabled = bAvail
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub SetUserBrowserAvailability()
        Try
            ' Unlike the fixed browsers, the user-defined browser's items are hidden, not
            ' disabled, when it is missing. Their captions are replaced with sUserBrowserName only
            ' when it exists, so hidden items keep their previous text.
            Dim bAvail As Boolean = UserBrowserExists()
            frmMiniFind.tsmResultsUser.Visible = bAvail
            frmSelvaDor.tsmOpenLinkUserE.Visible = bAvail
            frmSelvaDor.tsmOpenLinkUserB.Visible = bAvail
            frmSelvaDor.tsmDefaultBrowseUser.Visible = bAvail
            If bAvail Then
                frmMiniFind.tsmResultsUser.Text = sUserBrowserName
                frmSelvaDor.tsmOpenLinkUserE.Text = sUserBrowserName
                frmSelvaDor.tsmOpenLinkUserB.Text = sUserBrowserName
                frmSelvaDor.tsmDefaultBrowseUser.Text = sUserBrowserName
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Function ExlporerExists() As Boolean
        Try
            ' Dir returns an empty string when no file matches, so any non-empty result means the
            ' executable exists at the configured path.
            If Dir(sExplorerPath & "iexplore.exe") <> vbNullString Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function

    Private Function FireFoxExists() As Boolean
        Try
            If Dir(sFireFoxPath & "firefox.exe") <> vbNullString Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function

    Private Function OperaExists() As Boolean
        Try
            If Dir(sOperaPath & "opera.exe") <> vbNullString Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function

    Private Function FlockExists() As Boolean
        Try
            If Dir(sFlockPath & "flock.exe") <> vbNullString Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function

    Private Function ChromeExists() As Boolean
        Try
            If Dir(sChromePath & "chrome.exe") <> vbNullString Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function


    Private Function UserBrowserExists() As Boolean
        Try
            ' An empty sUserBrowser gives False through AndAlso without calling Dir. Otherwise
            ' sUserBrowser is checked as a complete file path, whereas the fixed browsers join a
            ' folder prefix to a known executable name.
            If sUserBrowser <> vbNullString AndAlso Dir(sUserBrowser) <> vbNullString Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function

    Private Sub KillOldCacheEntries()
        Dim nAge As Short = 1
        Dim dirInfo As DirectoryInfo
        Dim dirProvider As DirectoryInfo
        Dim aryFiles() As FileInfo
        Dim aryDirs() As DirectoryInfo
        Try
            dirInfo = New DirectoryInfo(sCachePath)
            aryFiles = dirInfo.GetFiles("*.XML")
            For Each fi As FileInfo In aryFiles
                ' A file is removed once its creation time is earlier than now minus CacheDayLimit
                ' days. With a limit of 7, a file created 8 days ago is deleted and one created 6
                ' days ago is kept. Only *.XML files directly in sCachePath are examined.
                If fi.CreationTime < DateTime.Now.AddDays(-CacheDayLimit) Then
                    fi.Delete()
                End If
            Next

            ' Each immediate subfolder of sWebPagesPath is aged the same way, by the folder's own
            ' creation time rather than by when its contents were written.
            dirInfo = New DirectoryInfo(sWebPagesPath)
            aryDirs = dirInfo.GetDirectories()
            For Each dirProvider In aryDirs
                If dirProvider.CreationTime < DateTime.Now.AddDays(-CacheDayLimit) Then
                    ' DirectoryInfo.Delete without the recursive flag throws on a non-empty
                    ' folder, so the folder is emptied first. Any exception ends the whole sweep
                    ' and leaves later entries in place.
                    ClearFolder(dirProvider.FullName)
                    dirProvider.Delete()
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Function ClearFolder(ByVal Folder As String) As Boolean
        Dim dinf As New DirectoryInfo(Folder)
        Dim ASubFolders() As DirectoryInfo
        Dim ASubFiles() As FileInfo
        Dim Subfold As DirectoryInfo
        Dim Subfile As FileInfo


        Try
            ' A folder that doesn't exist is left alone. Subfolders are deleted recursively, then
            ' the files directly inside. The folder itself remains, which lets KillOldCacheEntries
            ' delete it afterwards.
            If dinf.Exists Then
                ASubFolders = dinf.GetDirectories
                For Each Subfold In ASubFolders
                    Subfold.Delete(True)
                Next
                ASubFiles = dinf.GetFiles
                For Each Subfile In ASubFiles
                    Subfile.Delete()
                Next
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Function

    Public Function CurrentVersion() As String
        Try
            ' The version is a fixed string in code rather than a value read from the assembly.
            CurrentVersion = "1.0"
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return ""
        End Try
    End Function

    Public Function MetaDataVersion() As String
        'xml document versioning for backward and forward compatability
        'will probably never have to change this (theoretically), but I included here for future possibilities
        Try
            MetaDataVersion = "1.0"
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return ""
        End Try
    End Function

    Public Function GetVersionFile() As DataSet
        Dim wbfVersion As WebClient = Nothing
        Try
            wbfVersion = New WebClient
            ' The download overwrites any earlier Versions.xml in sAppPath, and sAppPath must end
            ' in a separator because the file name is joined directly. Disposing and clearing the
            ' variable here keeps the Finally block from disposing it a second time. Finally still
            ' releases the client when DownloadFile throws.
            wbfVersion.DownloadFile("https://dl.example/updates/app/versions.xml", sAppPath & "Versions.xml")
            wbfVersion.Dispose()
            wbfVersion = Nothing
            ' The returned DataSet holds whatever tables the downloaded XML defines. Nothing means
            ' the download or the read failed, or the file is not present.
            If Dir(sAppPath & "Versions.xml") <> vbNullString Then
                Dim ds As DataSet = New DataSet
                ds.ReadXml(sAppPath & "Versions.xml")
                Return ds
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        Finally
            If wbfVersion IsNot Nothing Then wbfVersion.Dispose()
        End Try
        Return Nothing

    End Function

    Public Function GetUpdateInfoFile(ByVal FileName As String) As Boolean
        Dim wbfUpdateInfo As WebClient = Nothing
        Try
            wbfUpdateInfo = New WebClient
            ' FileName is both the last part of the download address and the local name, so
            ' "info.txt" lands at sAppPath & "info.txt". True means DownloadFile finished; False
            ' means an exception was logged.
            wbfUpdateInfo.DownloadFile("https://dl.example/updates/app/" & FileName, sAppPath & FileName)
            wbfUpdateInfo.Dispose()
            wbfUpdateInfo = Nothing
            Return True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        Finally
            If wbfUpdateInfo IsNot Nothing Then wbfUpdateInfo.Dispose()
        End Try
        Return False
    End Function

    Public Function GetUpdateFile(ByVal FileName As String) As Boolean
        Dim wbfUpdate As WebClient = Nothing
        Try
            wbfUpdate = New WebClient
            ' This differs from GetUpdateInfoFile only in saving to sUpdatePath instead of
            ' sAppPath. The dispose-then-clear step serves the same purpose there.
            wbfUpdate.DownloadFile("https://dl.example/updates/app/" & FileName, sUpdatePath & FileName)
            wbfUpdate.Dispose()
            wbfUpdate = Nothing
            Return True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        Finally
            If wbfUpdate IsNot Nothing Then wbfUpdate.Dispose()
        End Try
        Return False

    End Function

    Public Sub TrimQuickList(ByRef cboQuickList As ComboBox, ByVal Target As String)
        Dim nLastItem As Short = -1
        Dim nCurrent As Short
        With cboQuickList
            Try
                ' The selection is remembered as a position, not as the item, so after a removal
                ' it may point at a different entry.
                nLastItem = .SelectedIndex
                ' Only the first item whose text equals Target exactly is removed. Exiting at once
                ' also stops the loop from reading past the shortened list.
                For nCurrent = 0 To (.Items.Count - 1)
                    If .Items.Item(nCurrent).ToString = Target Then
                        .Items.RemoveAt(nCurrent)
                        Exit For
                    End If
                Next nCurrent
                ' With three items and index 2 selected, removing one leaves two, so 2 is no
                ' longer valid and the last item, index 1, is selected. With no prior selection,
                ' -1 is restored, so nothing is selected. If the list is now empty and an item had
                ' been selected, SelectedIndex is not set.
                If nLastItem < .Items.Count Then
                    .SelectedIndex = nLastItem
                Else
                    If .Items.Count > 0 Then
                        .SelectedIndex = (.Items.Count - 1)
                    End If
                End If
            Catch ex As Exception
                LogError(ex, Nothing, Nothing)
            End Try
        End With
    End Sub

    Public Function Sources(ByVal URL As String, ByVal Ads As Boolean) As String
        Dim drvResults As DataRowView
        Dim varResults() As DataRowView
        Dim nCur As Short
        Dim sReturn As String = ""
        Dim sSource As String
        Try
            ' colSources is module state shared with AddSource and is rebuilt on each call, so the
            ' providers from the previous URL are discarded first. Ads chooses between the ad view
            ' and the plain link view, and each is searched on its sort key by FindRows.
            colSources.Clear()
            If Ads Then
                varResults = dvAdPLinkURL.FindRows(URL)
            Else
                varResults = dvPLinkURL.FindRows(URL)
            End If

            ' FindRows returns an empty array when nothing matches. The loop then runs from 0 to
            ' -1, does nothing, and the result is just "Found by: ".
            For nCur = LBound(varResults) To UBound(varResults)
                drvResults = varResults(nCur)
                AddSource(CStr(drvResults("Provider")))
            Next nCur

            'assemble the string
            For Each sSource In colSources
                ' Providers are joined with a comma and a space in collection order, which
                ' AddSource keeps sorted: Alpha and Gamma give "Found by: Alpha, Gamma".
                If Len(sReturn) > 0 Then sReturn &= ", "
                sReturn = sReturn & sSource

            Next
            Return "Found by: " & sReturn
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

    Public Sub AddSource(ByVal Source As String)
        Dim nAt As Integer
        Dim sTemp As String
        Try
            ' colSources is a one-based VB Collection kept in ascending order, ignoring case. A
            ' name above the current last item is appended directly, which avoids the scan for
            ' input that is already sorted.
            If colSources.Count = 0 Then
                colSources.Add(Source)
            Else
                sTemp = CStr(colSources.Item(colSources.Count))
                If UCase(Source) > UCase(sTemp) Then
                    colSources.Add(Source)
                Else
                    ' Otherwise the name goes in before the first item it sorts below. With Alpha
                    ' and Gamma, Beta is not above GAMMA, is not below ALPHA, and is inserted
                    ' before index 2. A name equal to the last item, ignoring case, is neither
                    ' above it nor below any item, so it is not added.
                    For nAt = 1 To colSources.Count
                        sTemp = CStr(colSources.Item(nAt))
                        If UCase(Source) < UCase(sTemp) Then
                            colSources.Add(Source, , nAt)
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Function CurrentSearchMode() As SearchModes
        Try
            ' The main and mini windows each keep their own search mode, and FormMode picks which
            ' one applies. SM_SIMPLE is returned only after a logged exception.
            If FormMode = FormModes.FM_MAIN Then
                Return SearchModeMain
            Else
                Return SearchModeMini
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return SearchModes.SM_SIMPLE
    End Function

    Public Sub SetFormMode(ByVal NewMode As FormModes)
        Try
            FormMode = NewMode
            frmSelvaDor.Visible = FormMode = FormModes.FM_MAIN
            frmMiniFind.Visible = FormMode = FormModes.FM_MINI
            ' In mini mode, the browser chosen by ResultsDest is started if no process of it is
            ' running. And does not short-circuit, so BrowserReady is also evaluated in main mode,
            ' where its result has no effect.
            If FormMode = FormModes.FM_MINI And Not BrowserReady() Then LaunchBrowser()
            If FormMode = FormModes.FM_MAIN Then frmCustom.Visible = False

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Public Function GetGroupName() As String
        Dim frmPass As frmNew
        Try
            ' frmPass is the default frmNew instance, which the caller prepares first, as
            ' AddProviderGroup does with InitForm. Only the first showing takes the mini window's
            ' topmost setting.
            frmPass = frmNew
            If FormMode = FormModes.FM_MINI Then frmPass.TopMost = bMiniTopmost
            frmPass.ShowDialog()
            frmPass.TopMost = False
NewName:
            ' The label and GoTo form a loop. While the dialog ends with OK and the typed name is
            ' already a key in MyProviderGroups, the user is warned. Cancel on the warning returns
            ' Nothing, and OK shows the dialog again and rechecks. Names serve as keys because
            ' AddProviderGroup adds each group under its Name.
            If (frmPass.DialogResult = Windows.Forms.DialogResult.OK) And MyProviderGroups.Contains(frmPass.txtName.Text) Then
                If MsgBox("The name: " & frmPass.txtName.Text & " is already used by a Search Group", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
                    Return Nothing
                End If
                frmPass.ShowDialog()
                GoTo NewName
            End If
            If frmPass.DialogResult = Windows.Forms.DialogResult.Cancel Then
                Return Nothing
            End If
            Return frmPass.txtName.Text
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function


    Public Sub AddProviderGroup(Optional ByVal CurrentCategory As String = Nothing)
        Dim groupCategory As Category
        Dim newGroup As ProviderGroup
        Dim GroupName As String
        Dim oTempList As Object

        Dim frmPassGroup As frmSearchGroup
        Dim oTempDest As Object

        Try
            ' frmNew is set up with CurrentCategory before GetGroupName shows it. In VB, Nothing
            ' compares equal to vbNullString, so a cancelled or failed prompt ends the method
            ' here.
            frmNew.InitForm("Add Search Group", "Search Group", True, CurrentCategory)
            GroupName = GetGroupName()
            If GroupName <> vbNullString Then
                ' The category is read from the same frmNew instance after it has closed. If
                ' nothing is selected, groupCategory is Nothing and reading ID throws; the
                ' exception is logged and no group is added.
                groupCategory = CType(frmNew.cboCategories.SelectedItem, Category)
                newGroup = New ProviderGroup(GroupName, groupCategory.ID, "")
                frmPassGroup = frmSearchGroup
                frmPassGroup.Text = "Add new Search Group: " & GroupName
                With frmMiniFind
                    ' The mini window's search-for list is copied into the group dialog's target
                    ' list through Object variables. Both are assigned back afterwards, so
                    ' whatever CopyCbo leaves in those variables becomes the forms' combo boxes.
                    oTempList = .cboSearchFor
                    oTempDest = frmPassGroup.cboTarget
                    CopyCbo(oTempList, oTempDest, False)
                    frmPassGroup.cboTarget = CType(oTempDest, ComboBox)
                    .cboSearchFor = CType(oTempList, ComboBox)
                End With
                frmPassGroup.ShowProviderGroup(newGroup)
                If FormMode = FormModes.FM_MINI Then frmPassGroup.TopMost = bMiniTopmost
                frmPassGroup.ShowDialog()
                frmPassGroup.TopMost = False
                ' The group is added to MyProviderGroups under its name and saved only when the
                ' group dialog ends with OK; otherwise newGroup is discarded.
                If frmPassGroup.DialogResult = Windows.Forms.DialogResult.OK Then
                    MyProviderGroups.Add(newGroup, newGroup.Name)
                    SaveProviderGroups()
                End If
                frmPassGroup = Nothing
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub


End Module
