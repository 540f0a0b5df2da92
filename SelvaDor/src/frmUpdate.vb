''' <summary>
''' Lists the components whose published version is newer than the installed one, shows a
''' description for a chosen update and downloads the update files. Init must run first: it fills
''' Infos from the "Versions" table returned by Globals.GetVersionFile, then ShowUpdates copies each
''' entry that needs updating into the list view, with its UpdateInfo kept in the item's Tag. The
''' details and download handlers read those Tags, and IsInsideFolder checks every file name taken
''' from the version data before it is joined to a folder path. Components other than SelvaDor and
''' Data go into the update folder and end with a restart through KickStart.exe, while SelvaDor and
''' Data are opened as browser downloads.
''' </summary>
Public Class frmUpdate

#Region " Private Variables "

    Private sFileName As String = ""
    ''' <summary>
    ''' UpdateInfo entries keyed by component name, rebuilt on each Init.
    ''' </summary>
    Private Infos As New Collection

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Returns True once the version data is read and the list is shown. Returns False when
    ''' GetVersionFile gives Nothing, after showing the error message, or when any exception is
    ''' logged.
    ''' </summary>
    Public Function Init(ByVal Silent As Boolean) As Boolean

        Try
            ' Clearing first stops a repeated Init from colliding with keys left by the previous
            ' run.
            Infos.Clear()

            Dim ds As DataSet = Globals.GetVersionFile
            If ds IsNot Nothing Then
                Dim dt As DataTable = ds.Tables("Versions")

                ' A missing "Versions" table is not treated as an error: Infos stays empty, an
                ' empty list is shown, and Init still returns True.
                If dt IsNot Nothing Then
                    Dim dr As DataRow

                    For Each dr In dt.Rows
                        ' The row's Name is also the collection key, so two rows with the same
                        ' Name raise an exception, which is logged and makes Init return False.
                        Infos.Add(New UpdateInfo(Data.ColValue(dr, "Name", Nothing), _
                            Data.ColValue(dr, "Maj", Nothing), _
                            Data.ColValue(dr, "Min", Nothing), _
                            Data.ColValue(dr, "Date", Nothing), _
                            Data.ColValue(dr, "File", Nothing)), _
                            Data.ColValue(dr, "Name", Nothing))
                    Next
                End If
            Else
                ErrorMessage()
                Return False
            End If

            ShowUpdates()

            Return True
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try

        Return False
    End Function

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Rebuilds the list from Infos with columns for name, post date, published version and
    ''' installed version.
    ''' </summary>
    Private Sub ShowUpdates()

        Try
            lvwUpdates.Items.Clear()
            Dim Info As UpdateInfo
            Dim lvwItem As ListViewItem

            For Each Info In Infos
                If UpdateNeeded(Info) Then
                    lvwItem = lvwUpdates.Items.Add(New ListViewItem(Info.Name))
                    With lvwItem
                        .Tag = Info
                        .SubItems.Add(Info.PostDate)
                        ' Val turns each part into a number, so Major "02" and Minor "10" display
                        ' as "2.10".
                        .SubItems.Add((Val(Info.Major).ToString & "." & Val(Info.Minor).ToString))
                        .SubItems.Add(ComponentVersion(Info))
                    End With
                End If
            Next

            ' Preselecting the first item lets Details and Download work without a click.
            If lvwUpdates.Items.Count > 0 Then lvwUpdates.Items(0).Selected = True

            lvwUpdates.FindForm()
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Function UpdateNeeded(ByVal Info As UpdateInfo) As Boolean

        Try
            ' Appending ".0" guarantees at least two parts: "3" becomes "3.0" and splits to 3 and
            ' 0. For an unknown name, ComponentVersion gives Nothing, which yields ".0". Val("")
            ' is 0, so any published major above 0 counts as newer.
            Dim Mine() As String = (ComponentVersion(Info) & ".0").Split("."c)
            ' Published 3.5 against installed "3.2": the majors are equal and 5 > 2, giving True.
            ' Published 2.9 against "3.0" gives False.
            Return (Val(Info.Major) > Val(Mine(0))) Or (Val(Info.Major) = Val(Mine(0)) And Val(Info.Minor) > Val(Mine(1)))

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Maps a component name to its installed version from Globals. Unknown names and exceptions
    ''' give Nothing.
    ''' </summary>
    Private Function ComponentVersion(ByVal Info As UpdateInfo) As String

        Try
            Select Case Info.Name
                Case "SelvaDor"
                    Return Globals.CurrentVersion
                Case "ParseLib"
                    Return Globals.pLib.CurrentVersion
                Case "URLLib"
                    Return Globals.aLib.CurrentVersion
                Case "Advanced"
                    Return CStr(Globals.DataVersions("Advanced"))
                Case "MetaProvider"
                    Return CStr(Globals.DataVersions("MetaProvider"))
                Case "Data"
                    Return Globals.MetaDataVersion
            End Select

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try

        Return Nothing

    End Function

    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click

        Try
            If lvwUpdates.SelectedItems.Count = 0 Then
                MsgBox("No update has been selected")
                Exit Sub
            End If

            Dim Info As UpdateInfo = lvwUpdates.SelectedItems(0).Tag
            Dim DFile As String = DescFileName(Info)
            Dim Ver As String = (Val(Info.Major).ToString & "." & Val(Info.Minor).ToString)

            ' The description name comes from the version data, so it is rejected if it would
            ' resolve outside sAppPath.
            If Not IsInsideFolder(Globals.sAppPath, DFile) Then
                ErrorMessage()
                Exit Sub
            End If

            ' Dir returns an empty string when no file matches, and VB treats that as equal to
            ' Nothing, so this test holds only when the file exists.
            If Dir(Globals.sAppPath & DFile) <> Nothing Then
                Debug.WriteLine("Showing desc from local")
                ShowDescFile(DFile, Ver)
                Exit Sub
            Else
                If Globals.GetUpdateInfoFile(DFile) Then
                    Debug.WriteLine("Fetching desc from remote")
                    If Dir(Globals.sAppPath & DFile) <> Nothing Then
                        ShowDescFile(DFile, Ver)
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try

        ' Every path that does not exit early ends here, including a file still missing after the
        ' fetch and a logged exception.
        ErrorMessage()

    End Sub

    Private Sub ShowDescFile(ByVal DescFile As String, ByVal Version As String)
        Try

            With My.Forms.frmMessage
                .btnEnterKey.Visible = False
                .Text = "Update Details - Version " & Version
                .rtfMessage.LoadFile(Globals.sAppPath & DescFile)
                ' Nothing compared with an Integer means 0, so TopMost is set whenever this form's
                ' bottom edge is not at 0.
                .TopMost = (Me.Bottom <> Nothing)
                .ShowDialog()
            End With

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    Private Function DescFileName(ByVal Info As UpdateInfo) As String

        Try
            With Info
                ' Uses the raw strings, so Name "ParseLib", Major "2", Minor "05" gives
                ' "ParseLib-2-05.rtf", keeping the leading zero that the list display drops.
                Return (.Name & "-" & .Major & "-" & .Minor & ".rtf")
            End With

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try

        Return Nothing

    End Function

    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Try
            Dim Result As DialogResult
            Dim Count As Int16 = 0
            Dim bRestartNeeded As Boolean = False

            If lvwUpdates.SelectedItems.Count = 0 Then
                MsgBox("No update has been selected")
                Exit Sub
            End If

            Dim Info As UpdateInfo
            ' Goes through every listed item, not only the selected one; the selection check above
            ' only requires that something is selected.
            For Each lvwItem As ListViewItem In lvwUpdates.Items
                Info = lvwItem.Tag
                If (Info.Name <> "SelvaDor") And (Info.Name <> "Data") Then
                    If Not IsInsideFolder(Globals.sUpdatePath, Info.File) Then Continue For
                    ' Set for any such component that passes the folder check, even if no new file
                    ' ends up being fetched.
                    bRestartNeeded = True
                    ' Cancel aborts the whole download, Yes deletes the file so the second pass
                    ' fetches it again, and No keeps it so the second pass skips it.
                    If Dir(Globals.sUpdatePath & Info.File) <> Nothing Then
                        Result = MsgBox(Info.Name & " has already been downloaded - do you wish to replace the existing file?", MsgBoxStyle.YesNoCancel, _
                            "Confirm Overwrite")
                        If Result = DialogResult.Cancel Then
                            Exit Sub
                        ElseIf Result = DialogResult.Yes Then
                            Kill(Globals.sUpdatePath & Info.File)
                        End If
                    End If
                End If
            Next

            For Each lvwItem As ListViewItem In lvwUpdates.Items
                Info = lvwItem.Tag
                If (Info.Name <> "SelvaDor") And (Info.Name <> "Data") Then
                    If Not IsInsideFolder(Globals.sUpdatePath, Info.File) Then Continue For
                    Count += 1
                    ' The total counts every list item, including SelvaDor, Data and skipped
                    ' entries, so two libraries plus Data show "1 of 3" and then "2 of 3".
                    lblStatus.Text = "Downloading: " & Count & " of " & lvwUpdates.Items.Count
                    lblStatus.Refresh()

                    If Dir(Globals.sUpdatePath & Info.File) <> Nothing Then
                        Debug.WriteLine("File already in local, skipped")
                    Else
                        Debug.WriteLine("Fetching " & Info.File & " from remote")
                        Globals.GetUpdateFile(Info.File)
                    End If
                End If
            Next
            lblStatus.Text = "Finished: " & Count & " components downloaded"

            ' End stops the process after saving and starting KickStart.exe, so the SelvaDor/Data
            ' loop below runs only when no other component was processed.
            If bRestartNeeded Then
                MsgBox("SelvaDor will now restart to complete installation of new components")
                Globals.SaveOnExit()

                Process.Start(Globals.sAppPath & "KickStart.exe")

                End
            End If

            For Each lvwItem As ListViewItem In lvwUpdates.Items
                Info = lvwItem.Tag
                ' Each SelvaDor or Data item is opened in a WebBrowser navigation. Cancel on the
                ' prompt stops any later items.
                If Info.Name = "SelvaDor" Or Info.Name = "Data" Then
                    If MsgBox("When the download is complete, please remember to exit SelvaDor " & _
                            "before running the installation program.", MsgBoxStyle.OkCancel, "Download Ready To Begin") = MsgBoxResult.Ok Then
                        Dim Brow As New WebBrowser
                        Brow.Navigate("https://downloads.example/updates/product/" & Info.File)
                    Else
                        Exit Sub
                    End If
                End If
            Next

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Me.DialogResult = DialogResult.OK
            ' Hiding rather than closing keeps the form and its Infos for reuse.
            Me.Hide()

        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    ''' <summary>
    ''' Folder is joined to FileName directly, so it must already end with a separator. Invalid
    ''' paths throw, and the exception is logged as False.
    ''' </summary>
    Private Function IsInsideFolder(ByVal Folder As String, ByVal FileName As String) As Boolean
        Try
            If String.IsNullOrEmpty(FileName) Then Return False
            ' Appending "_" and then taking the directory gives the normalized folder itself:
            ' "C:\App\" becomes "C:\App\_" and then "C:\App".
            Dim sBase As String = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(Folder & "_"))
            ' A name such as "..\x.dll" resolves to "C:\x.dll" and fails the prefix test.
            Dim sFull As String = System.IO.Path.GetFullPath(Folder & FileName)
            ' The trailing separator stops "C:\AppX\file" from matching the base "C:\App".
            If Not sBase.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString) Then sBase &= System.IO.Path.DirectorySeparatorChar
            Return sFull.StartsWith(sBase, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Shared failure prompt used by Init and by the details handler.
    ''' </summary>
    Private Sub ErrorMessage()
        Try
            MsgBox("There was a problem retrieving update information - please try again later.", MsgBoxStyle.OkOnly, "Connection Error")
        Catch ex As Exception
            Globals.LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#End Region

End Class
