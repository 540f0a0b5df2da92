Option Strict Off
Option Explicit On

Imports ParseLib
Imports UrlLib

Partial Public Module Globals

    Public Const URLDelims As String = "?&/\~"

    Public Function GetTOC(ByVal BookPath As String) As Collection
        '-----------------------------------------------------------------------------------------------
        'Add this book's pages to TOC.

        Dim iPageNum As Short
        Dim FileTitles As Boolean
        Dim TOCReader As System.IO.StreamReader = Nothing       'TOC file reader.
        Dim File As String         'A particular file in the TOC
        Dim Page As String
        Dim TOC As New Microsoft.VisualBasic.Collection
        Dim PageEntry As Classes.PageEntry
        '-----------------------------------------------------------------------------------------------

        Try
            FileTitles = Dir$(sScrapPath & BookPath & "\TOC.TXT") = vbNullString
            If FileTitles Then
                MakeTOC(BookPath)
            End If
            TOCReader = New System.IO.StreamReader(sScrapPath & BookPath & "\TOC.TXT")
            File = TOCReader.ReadLine

            Do While Not TOCReader.EndOfStream
                iPageNum = iPageNum + 1

                '-----------------------------------------------------------------------------------------------
                'Add title and associated page to TOC.
                '-----------------------------------------------------------------------------------------------
                Page = TOCReader.ReadLine

                'Add this page (chapter) if it exists.
                If Dir$(sScrapPath & BookPath & "\" & File & ".rtf") <> vbNullString Then
                    If Not TOC.Contains(File) Then
                        PageEntry = New Classes.PageEntry(Page, File, iPageNum)
                        TOC.Add(PageEntry, File)
                    End If
                End If

                If Not TOCReader.EndOfStream Then
                    File = TOCReader.ReadLine
                End If

            Loop

            TOCReader.Close()
            TOCReader.Dispose()

            Return TOC

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
            If TOCReader IsNot Nothing Then
                TOCReader.Dispose()
            End If
            Return Nothing
        End Try

    End Function

    Public Sub MakeTOC(ByVal BookPath As String)
        '-----------------------------------------------------------------------------------------------
        'Rebuild TOC.TXT from all .RTF files in folder.

        Dim iPageNum As Short = 1
        Dim TOCWriter As System.IO.StreamWriter = Nothing
        Dim diBookFolder As System.IO.DirectoryInfo
        Dim fiFiles As System.IO.FileInfo()
        Dim fiItem As System.IO.FileInfo
        '-----------------------------------------------------------------------------------------------

        Try

            diBookFolder = New System.IO.DirectoryInfo(sScrapPath & BookPath)
            fiFiles = diBookFolder.GetFiles("*.rtf")

            'Loop through folder per column
            TOCWriter = New System.IO.StreamWriter(sScrapPath & BookPath & "\TOC.TXT")

            For Each fiItem In fiFiles
                TOCWriter.WriteLine(FileNameOnly(fiItem.Name, FileNameExt.EXT_DROP))
                TOCWriter.WriteLine(FileNameOnly(fiItem.Name, FileNameExt.EXT_DROP))

            Next fiItem

            TOCWriter.Close()
            TOCWriter.Dispose()

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
            If TOCWriter IsNot Nothing Then
                TOCWriter.Dispose()
            End If
        End Try

    End Sub

    Public Sub SaveTOC(ByVal TOC As Collection, ByVal BookPath As String)
        '-----------------------------------------------------------------------------------------------
        'Save BookPath's TOC to file.

        Dim iPageNum As Short = 1
        Dim TOCWriter As System.IO.StreamWriter = Nothing       'TOC file writer.
        Dim PageEntry As Classes.PageEntry
        '-----------------------------------------------------------------------------------------------

        Try

            TOCWriter = New System.IO.StreamWriter(sScrapPath & BookPath & "\TOC.TXT")

            For Each PageEntry In TOC
                TOCWriter.WriteLine(PageEntry.File)
                TOCWriter.WriteLine(PageEntry.Title)
            Next

            TOCWriter.Close()
            TOCWriter.Dispose()

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
            If TOCWriter IsNot Nothing Then
                TOCWriter.Dispose()
            End If
        End Try

    End Sub

    Public Sub SetScrapbookWindow(ByVal Visible As Boolean)
        '------------------------------------------------------------------------------------
        'Show/Hide Scrapbook
        Dim WinInfo As WindowInfo
        '------------------------------------------------------------------------------------

        Try
            WinInfo = Data.WindowInfos(WindowIDs.WN_SCRAPBOOK)

            With WinInfo
                If .Visible <> Visible Then
                    .Visible = Visible
                    frmSelvaDor.tsmScrapBook.Checked = Visible
                    If Visible Then
                        If Not .Size.IsEmpty Then frmScrapBook.Size = .Size
                        frmScrapBook.Location = .Location
                    End If
                End If
            End With

            frmScrapBook.Visible = Visible

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
        End Try

    End Sub

    Public Sub ListIEFolders(ByVal Path As String, ByRef Nodes As TreeNodeCollection)
        '---------------------------------------------------------------------------------------------------------------------------------
        'Add folders from Favorites to tree.
        '---------------------------------------------------------------------------------------------------------------------------------
        Dim diFile As System.IO.DirectoryInfo
        Dim InfoFolders() As System.IO.DirectoryInfo
        Dim InfoItem As System.IO.DirectoryInfo
        Dim Node As TreeNode

        '---------------------------------------------------------------------------------------------------------------------------------

        Try
            InfoItem = New System.IO.DirectoryInfo(Path)
            Node = New TreeNode(FileNameOnly(Path, FileNameExt.EXT_DROP))
            Node.Tag = Path
            Nodes.Add(Node)

            InfoFolders = InfoItem.GetDirectories()
            For Each diFile In InfoFolders
                ListIEFolders(Path & "\" & diFile.Name, Node.Nodes)
            Next

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
        End Try

    End Sub

    Public Sub ListFireFoxFolders(ByVal Nodes As TreeNodeCollection)
        Dim Level As Short
        Dim LastLevel As Short
        Dim NodePos As Short = 1
        Dim Reader As System.IO.StreamReader
        Dim LastHead As String = ""
        Dim NewHead As String

        Try

            If sFireFoxFavoritesPath = vbNullString Then
                sFireFoxFavoritesPath = GetFireFoxPath()
            End If

            If sFireFoxFavoritesPath <> vbNullString Then

                Reader = New System.IO.StreamReader("c:\bookmarks.html")

                'Grab 1st line
                NewHead = Reader.ReadLine

                'Read through file.
                Do While Not Reader.EndOfStream

                    'Get to real body.
                    If InStr(NewHead, "<DL>", CompareMethod.Text) Then
                        Level = Level + 1
                    End If

                    If InStr(NewHead, "</DL>", CompareMethod.Text) Then
                        Level = Level - 1
                    End If

                    If Level <> LastLevel Then
                        If InStr(NewHead, "</DL>", CompareMethod.Text) Then
                            Debug.WriteLine(Level & ": " & NewHead)
                        Else
                            Debug.WriteLine(Level & ": " & LastHead)
                        End If
                    End If

                    LastLevel = Level
                    LastHead = NewHead

                    'Get head
                    NewHead = Reader.ReadLine

                    NodePos = NodePos + 1

                Loop

                'Close & clean up reader
                Reader.Close()
                Reader.Dispose()

            End If

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
        End Try

    End Sub

    Public Function GetFireFoxPath() As String
        Dim Reader As System.IO.StreamReader
        Dim Line As String
        Dim Path As String

        Try

            Path = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Mozilla\FireFox\"

            If Dir$(Path & "profiles.ini") <> vbNullString Then

                Reader = New System.IO.StreamReader(Path & "profiles.ini")

                'Grab 1st line
                Line = Reader.ReadLine

                'Read through file.
                Do While Not Reader.EndOfStream

                    If (InStr(Line, "Path=", CompareMethod.Text) = 1) Then
                        Path = Path & Right(Line, Len(Line) - 5)
                        Return Path.Replace("/", "\") & "\"
                    End If

                    'Get next line.
                    Line = Reader.ReadLine

                Loop

                'Close & clean up reader
                Reader.Close()
                Reader.Dispose()

            End If

            Return vbNullString

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
            Return vbNullString
        End Try

    End Function

    Public Sub ListOperaFolders(ByVal Nodes As TreeNodeCollection)
        '------------------------------------------------------------------------------------
        'Add folders from Favorites to tree.
        '------------------------------------------------------------------------------------
        Dim NodeLevel As Short = 1
        Dim NodePos As Short
        Dim RootNode, CrawlNode, FolderNode As TreeNode
        Dim Reader As System.IO.StreamReader
        Dim Line, Title As String
        '------------------------------------------------------------------------------------

        Try

            If Dir$(sOperaFavoritesPath, FileAttribute.Directory) = vbNullString Then
                MsgBox("Unable to locate Opera Data folder, please verify that Opera is installed on this computer.", MsgBoxStyle.OkOnly, "Opera not found")
                Return

            End If

            'Create root node.
            RootNode = New TreeNode("Favorites")
            RootNode.Tag = "Favorites"
            Nodes.Add(RootNode)
            CrawlNode = RootNode

            Reader = New System.IO.StreamReader(sOperaFavoritesPath & "opera6.adr")

            'Grab 1st line - skip #FAVORITES
            Line = Reader.ReadLine

            'Read through file.
            Do While Not Reader.EndOfStream

                'Get to real body.
                'First: Find a folder. 
                If Left(Line, 7) = "#FOLDER" Then

                    '...Then find a name.
                    Do While Not Reader.EndOfStream

                        'Get next line.
                        Line = Reader.ReadLine

                        'Parse if we aren't at end of body (the last line is "-")
                        If Len(Line) > 5 Then

                            NodePos = InStr(Line, "NAME=", CompareMethod.Text)

                            'Have we found a name?
                            If NodePos Then

                                'Yes - Skip Trash folder.
                                If InStr(Line, "NAME=Trash", CompareMethod.Text) Then
                                    SkipOperaTrashFolders(Reader)

                                Else
                                    'OK, create node.
                                    Title = Right(Line, Len(Line) - NodePos - 4)
                                    FolderNode = New TreeNode(Title)
                                    FolderNode.Tag = CrawlNode.Tag & Title
                                    CrawlNode.Nodes.Add(FolderNode)
                                    CrawlNode = FolderNode
                                    NodeLevel = NodeLevel + 1
                                End If

                                Exit Do

                            End If
                        End If

                    Loop

                End If

                'Get next line.
                Line = Reader.ReadLine

                'Handle '-'
                If Line = "-" Then
                    NodeLevel = NodeLevel - 1
                    CrawlNode = CrawlNode.Parent

                End If
            Loop

            'Close & clean up reader
            Reader.Close()
            Reader.Dispose()

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
        End Try

    End Sub

    Public Sub SkipOperaTrashFolders(ByVal Reader As System.IO.StreamReader, Optional ByVal Writer As System.IO.StreamWriter = Nothing)
        '------------------------------------------------------------------------------------
        'Skip past a folder and its subfolders.
        '------------------------------------------------------------------------------------
        Dim NodeLevel As Short = 1
        Dim Line As String
        '------------------------------------------------------------------------------------

        Try

            'Grab 1st line
            Line = Reader.ReadLine
            If Writer IsNot Nothing Then
                Writer.WriteLine(Line)
            End If
            'Read through file.
            Do While Not Reader.EndOfStream

                'Get to real body.
                'First: Find a folder. 
                If Left(Line, 7) = "#FOLDER" Then
                    NodeLevel = NodeLevel + 1

                ElseIf (Line = "-") Then
                    NodeLevel = NodeLevel - 1

                    If NodeLevel < 1 Then Return
                End If

                'Get next line.
                Line = Reader.ReadLine
                If Writer IsNot Nothing Then
                    Writer.WriteLine(Line)
                End If

            Loop

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
        End Try

    End Sub

    Public Function OperaHighID() As Short
        '------------------------------------------------------------------------------------
        Dim Reader As System.IO.StreamReader
        Dim HighID As Short
        Dim Line, Stamp As String
        '------------------------------------------------------------------------------------

        Try

            'Does Opera Favorites root directory exist?
            If Dir$(sOperaFavoritesPath, FileAttribute.Directory) <> vbNullString Then

                'Read through favorites file.
                Reader = New System.IO.StreamReader(sOperaFavoritesPath & "opera6.adr")

                Line = Trim(Reader.ReadLine.Replace(vbTab, ""))
                Do While Not Reader.EndOfStream

                    'Track the highest ID found.
                    If InStr(Line, "ID=", CompareMethod.Text) = 1 Then
                        HighID = Max(HighID, Val(Right(Line, Len(Line) - 3)))
                        Stamp = Line
                    End If

                    Line = Trim(Reader.ReadLine.Replace(vbTab, ""))

                Loop

                Reader.Close()
                Reader.Dispose()

            End If

            Return HighID

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
            Return -1
        End Try

    End Function

    Public Function SafeWebContents(ByVal Provider As Provider, ByVal URL As String, Optional ByVal KillScripts As Boolean = True) As String
        '--------------------------------------------------------------------------------------------------------------------------
        'Fetch page contents, optionally stripping scripts.
        '--------------------------------------------------------------------------------------------------------------------------
        Dim Response As String
        Dim Reader As System.IO.StreamReader
        Dim Page As System.IO.Stream
        '--------------------------------------------------------------------------------------------------------------------------

        Try
            If URL <> vbNullString Then
                Debug.WriteLine("SafeWebContents - Fetching: " & URL & " for " & Provider.Name)

                'Grab page
                Page = Provider.WebClient.OpenRead(URL)
                Reader = New System.IO.StreamReader(Page)
                Response = Reader.ReadToEnd
                Reader.Close()

                'Strip JavaScript?
                If KillScripts Then
                    Response = KillJavaScript(Response)
                End If

                Provider.ErrorText = ""
                Return Response

            End If

            Return vbNullString

        Catch Excep As Exception
            Provider.ErrorText = Excep.Message
        End Try

        Return vbNullString

    End Function

    Public Function SafeWebContents(ByVal URL As String, Optional ByVal KillScripts As Boolean = True) As String
        '--------------------------------------------------------------------------------------------------------------------------
        'Fetch page contents, optionally stripping scripts.
        '--------------------------------------------------------------------------------------------------------------------------
        Dim Client As New System.Net.WebClient
        Dim Response As String
        Dim Reader As System.IO.StreamReader
        Dim Page As System.IO.Stream
        '--------------------------------------------------------------------------------------------------------------------------

        Try
            If URL <> vbNullString Then
                Debug.WriteLine("SafeWebContents - Fetching: " & URL)

                'Grab page
                Page = Client.OpenRead(URL)
                Reader = New System.IO.StreamReader(Page)
                Response = Reader.ReadToEnd
                Reader.Close()

                'Strip JavaScript?
                If KillScripts Then
                    Response = KillJavaScript(Response)
                End If

                Return Response

            End If

            Return vbNullString

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
        End Try

        Return vbNullString

    End Function

    Public Function KillJavaScript(ByVal Source As String) As String
        '--------------------------------------------------------------------------------------------------------------------------
        'Strip all scripts from the source.
        '--------------------------------------------------------------------------------------------------------------------------
        Dim Scan As Integer = 1
        Dim ScanStart As Integer
        Dim Clean As String = ""
        '--------------------------------------------------------------------------------------------------------------------------

        Try

            'Locate script
            ScanStart = InStr(Source, "<script", CompareMethod.Text)

            'Strip ALL scripts as we locate them.
            Do Until ScanStart = 0

                'Copy up to script
                Clean = Clean & Mid(Source, Scan, ScanStart - Scan)

                'Find end.
                Scan = InStr(ScanStart, Source, "</script>", CompareMethod.Text)
                If Scan > ScanStart Then
                    Scan = Scan + 9
                End If

                'Find next
                ScanStart = InStr(Scan, Source, "<script", CompareMethod.Text)

            Loop

            'Copy the rest after the last script
            Clean = Clean & Mid(Source, Scan)

            Return Clean

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    Private Function oldKillJavaScript(ByVal Source As String) As String
        '--------------------------------------------------------------------------------------------------------------------------
        'Strip all scripts from the source.
        '--------------------------------------------------------------------------------------------------------------------------
        Dim ScriptEnd As Integer
        Dim ScriptStart As Integer = 1
        Dim Clean As String = ""
        '--------------------------------------------------------------------------------------------------------------------------

        Try

            'Locate script
            ScriptStart = InStr(Source, "<script", CompareMethod.Text)

            'Strip ALL scripts as we locate them.
            Do Until ScriptStart = 0

                'Find end.
                ScriptEnd = InStr(ScriptStart + 1, Clean, "</script>", CompareMethod.Text)
                If ScriptEnd > ScriptStart Then

                    'The "+ 9" in the following messages skips the </script>, .Remove takes the </script> out as well since we may have nested scripts.
                    Debug.WriteLine("Removing from " & ScriptStart & " for " & ScriptEnd - ScriptStart + 9)
                    Debug.WriteLine(Mid(Clean, ScriptStart, ScriptEnd - ScriptStart + 9))
                    Clean = Clean.Remove(ScriptStart, ScriptEnd - ScriptStart + 9)
                    Debug.WriteLine("Length is now " & Len(Clean) & Chr(13) & Chr(10))
                End If

                'Find next
                ScriptStart = InStr(ScriptStart + 1, Clean, "<script", CompareMethod.Text)

            Loop

            Return Clean

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
            Return Nothing
        End Try

    End Function
    Public Function UrlEncode(ByVal URL As String, Optional ByVal SpacePlus As Boolean = True) As String
        Dim Encoded As String = ""
        Dim Char1 As String
        Dim CharVal As Integer

        Try

            For Each Char1 In URL

                CharVal = Asc(Char1)
                Select Case CharVal
                    Case 48 To 57, 65 To 90, 97 To 122
                        'Keepers
                        Encoded = Encoded & Char1
                    Case 32
                        'Turn spaces into pluses.
                        If SpacePlus Then
                            Encoded = Encoded & "+"
                        Else
                            Encoded = Encoded & "%20"
                        End If
                    Case Else
                        'Everything else as hex
                        Encoded = Encoded & "%" & Hex(Asc(Char1)).PadLeft(2, "0")
                End Select
            Next Char1

            Return Encoded

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
            Return Nothing
        End Try

    End Function

    Public Function StripURL(ByVal URL As String) As String
        '--------------------------------------------------------------------------------------------------------------------------
        'Strip off http:// & various delimiters from front and back.
        '--------------------------------------------------------------------------------------------------------------------------

        Try

            Return BackStripURL(FrontStripURL((URL)))

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
        End Try

        Return URL

    End Function

    Public Function FrontStripURL(ByVal URL As String) As String
        '--------------------------------------------------------------------------------------------------------------------------
        'Strip off http:// & various delimiters from front.
        '--------------------------------------------------------------------------------------------------------------------------

        Try

            'Strip any whitespace.
            URL = Trim(URL)

            'Strip off http & www at front.
            If InStr(URL, "http://", CompareMethod.Text) = 1 Then
                URL = Right(URL, Len(URL) - 7)
            End If

            If InStr(URL, "https://", CompareMethod.Text) = 1 Then
                URL = Right(URL, Len(URL) - 8)
            End If

            If InStr(URL, "http:", CompareMethod.Text) = 1 Then
                URL = Right(URL, Len(URL) - 5)
            End If

            If InStr(URL, "https:", CompareMethod.Text) = 1 Then
                URL = Right(URL, Len(URL) - 6)
            End If

            If InStr(URL, "http", CompareMethod.Text) = 1 Then
                Return Right(URL, Len(URL) - 4)
            End If

            If InStr(URL, "https", CompareMethod.Text) = 1 Then
                Return Right(URL, Len(URL) - 5)
            End If

            If (InStr(URL, "www.", CompareMethod.Text) = 1) Or (InStr(URL, "ww", CompareMethod.Text) = 1 And IsNumeric(Mid(URL, 3, 1)) And (Mid(URL, 4, 1) = ".")) Then
                URL = Right(URL, Len(URL) - 4)
            End If

            If (InStr(URL, "wwww.", CompareMethod.Text) = 1) Or (InStr(URL, "www", CompareMethod.Text) = 1 And IsNumeric(Mid(URL, 4, 1)) And (Mid(URL, 5, 1) = ".")) Then
                URL = Right(URL, Len(URL) - 5)
            End If

            Return URL

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
        End Try

        Return URL

    End Function

    Public Function BackStripURL(ByVal URL As String) As String
        '--------------------------------------------------------------------------------------------------------------------------
        'Strip off various delimiters from back.
        '--------------------------------------------------------------------------------------------------------------------------
        Dim Index As Integer
        Dim Count As Integer
        Dim Pos As Short
        Dim Delim As String
        '--------------------------------------------------------------------------------------------------------------------------

        Try

            'Search for common delimiters and cut all off from 1st one found.
            Count = Len(URLDelims)
            For Index = 1 To Count
                Delim = Mid(URLDelims, Index, 1)
                Pos = InStr(URL, Delim)

                If Pos Then
                    URL = Left(URL, Pos - 1)
                End If
            Next Index

            Return URL

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
        End Try

        Return URL

    End Function

    Public Function FindRanks(ByVal Entry As SearchCacheEntry, ByVal URL As String) As Collection
        '--------------------------------------------------------------------------------------------------------------------------
        'Collect each provider's rank for URL from the cached meta results.
        '--------------------------------------------------------------------------------------------------------------------------
        Dim Row As DataRow
        Dim Table As DataTable
        Dim Index As Short
        Dim Ranks As New Collection
        Dim ProviderName, RowURL As String
        '--------------------------------------------------------------------------------------------------------------------------

        Try

            URL = GroomURL(URL)
            If UCase(Left(URL, 4)) = "WWW." Then
                URL = Right(URL, Len(URL) - 4)
            End If

            If Entry IsNot Nothing AndAlso Entry.Meta AndAlso Entry.MetaResults IsNot Nothing AndAlso Entry.MetaResults.Tables.Contains("Links") Then

                URL = UCase(URL)
                Table = Entry.MetaResults.Tables("ProviderLinks")

                For Index = 0 To Table.Rows.Count - 1
                    Row = Table.Rows(Index)
                    ProviderName = Data.ColValue(Row, "Provider", Nothing)
                    RowURL = UCase(Data.ColValue(Row, "URL", Nothing))
                    If Left(RowURL, 4) = "WWW." Then
                        RowURL = Right(RowURL, Len(RowURL) - 4)
                    End If

                    If InStr(RowURL, URL) = 1 Then
                        AddProviderRank(Ranks, ProviderName, CShort(10001 - Val(Data.ColValue(Row, "Rank", Nothing))))
                    End If
                Next Index

            End If

            Return Ranks

        Catch Excep As Exception
            LogError(Excep, Nothing, Nothing)
        End Try

        Return Nothing

    End Function

End Module
