' Shared helpers in the Globals module used across the forms. They cover small value conversions,
' search-history combo boxes, list-view sorting and row striping, folder trees, search-button
' menus and path splitting. Every routine wraps its body in Try. Most send exceptions to LogError
' and then return Nothing or False, or just stop, so callers must read those returns as possible
' failures. The history helpers reach forms through their default instances, so one search term
' updates the matching boxes on several forms. The four-argument SortListView tracks the sort
' state for the caller and calls ColorListRows after each sort.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO
Imports Selvador.Classes
Imports System.IO
Imports System.IO.Path
Imports Selvador.FileUtils
Imports System.Drawing
Imports System.Security.Cryptography

Partial Public Module Globals

#Region " Application Level Common Objects and Variables "
#End Region


#Region " General "
    ''' <summary>
    ''' Wraps the text in double quotes, so abc becomes "abc". Concatenating Nothing gives an empty
    ''' string, so Nothing becomes just two quote characters.
    ''' </summary>
    Public Function Qt(ByVal Text As String) As String
        Try
            Return """" & Text & """"
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' The Object operands are compared late-bound, so two numbers compare numerically. On a tie
    ''' Second is returned. Operands that cannot be compared, such as a number and a non-numeric
    ''' string, are logged and give Nothing.
    ''' </summary>
    Public Function Min(ByVal First As Object, ByVal Second As Object) As Object
        Try
            If First < Second Then Return First Else Return Second
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same late-bound comparison as Min. A tie returns Second, and a failed comparison returns
    ''' Nothing.
    ''' </summary>
    Public Function Max(ByVal First As Object, ByVal Second As Object) As Object
        Try
            If First > Second Then Return First Else Return Second
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Produces the single-letter flags that BoolVal reads back as True or False.
    ''' </summary>
    Public Function TorF(ByVal Value As Boolean) As String
        Try
            If Value Then Return "T" Else Return "F"
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' UCase makes the match case-insensitive, so "yes" and "Y" both give True. Any other text,
    ''' such as "1" or an empty string, gives False.
    ''' </summary>
    Public Function BoolVal(ByVal Text As String) As Boolean
        Try
            Select Case UCase(Text)
                Case "TRUE", "YES", "T", "Y"
                    Return True
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            LogError(ex)
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Shows errors in one shared ErrorForm instance rather than a new window each time. The Catch
    ''' is deliberately empty, because this routine is the last stop for error reporting.
    ''' </summary>
    Public Sub ShowErrorForm(ByVal ex As Exception, Optional ByVal Msg As String = Nothing, Optional ByVal Caller As Form = Nothing)
        Try
            ' A closed form is disposed and cannot be shown again, so a fresh one replaces it.
            If ErrorForm.IsDisposed Then ErrorForm = New ParseLib.frmError
            With ErrorForm
                .txtError.Text = "The following error has occured:" & vbNewLine & ex.ToString
                ' VB string comparison treats an empty string as equal to Nothing, so an empty Msg
                ' adds no Message line.
                If Msg <> Nothing Then .txtError.Text &= vbNewLine & "Message: " & Msg
                .Show()
                .BringToFront()
            End With
        Catch
            ' Can't handel expeptions here, as error handling uses this function which would throw another exception.
        End Try
    End Sub

    ''' <summary>
    ''' Sets the sort direction straight from bDesc and leaves row colours alone, unlike the
    ''' four-argument overload below.
    ''' </summary>
    Public Sub SortListView(ByRef lvw As ListView, ByRef iSortCol As Short, ByVal bDesc As Boolean)

        Dim SC As New SortClass

        Try
            SC.column = iSortCol
            '  Determine whether the data is numeric or text.
            '  Return type numeric if the first item can be converted to a number.
            If lvw.Items.Count > 0 Then
                ' The type check runs only when the first row has the requested column. Otherwise
                ' bNumeric keeps the SortClass default.
                If lvw.Items(0).SubItems.Count > iSortCol Then
                    SC.bNumeric = True
                    For Each Item As ListViewItem In lvw.Items
                        ' Every row is checked, and one non-numeric cell such as "n/a" makes the
                        ' whole column sort as text.
                        If Not IsNumeric(Item.SubItems(iSortCol).Text.ToUpper.Trim) Then
                            SC.bNumeric = False
                            Exit For
                        End If
                    Next
                End If
            End If
            '  Set the ListViewItemSorter property to a new ListViewItemComparer
            '  object. Setting this property immediately sorts the 
            '  ListView using the ListViewItemComparer object.
            SC.AltSort = bDesc
            lvw.ListViewItemSorter = SC
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

#Region " File System Utilities "
    ''' <summary>
    ''' Builds a tree with one root for BasePath and its subfolders at every depth below it.
    ''' </summary>
    Public Sub ListSearchFolders(ByVal BasePath As String, ByVal Tree As TreeView)
        Try
            Tree.Nodes.Clear()
            ListFolders(BasePath, Tree.Nodes)
            Tree.ExpandAll()
            ' Nodes(0) exists only if ListFolders added its root node. If the folder could not be
            ' read, this line throws and the error is logged.
            Tree.SelectedNode = Tree.Nodes(0)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one node for Path, then recurses into each subfolder beneath it. The node's Tag holds
    ''' the full path, and its text holds only the last folder name.
    ''' </summary>
    Private Sub ListFolders(ByVal Path As String, ByRef Nodes As TreeNodeCollection)
        Try
            Dim di As New System.IO.DirectoryInfo(Path)
            ' The trailing backslash is stripped so FileNameOnly sees a last segment, for example
            ' "C:\Data\" becomes "C:\Data" and the node reads "Data". EXT_DROP also cuts at the
            ' first dot, so a folder "My.Files" shows as "My".
            If Microsoft.VisualBasic.Right(Path, 1) = "\" Then Path = Microsoft.VisualBasic.Left(Path, Len(Path) - 1)
            Dim TN As New TreeNode(FileNameOnly(Path, Globals.FileNameExt.EXT_DROP))
            TN.Tag = Path
            Nodes.Add(TN)
            Dim SubDirs() As System.IO.DirectoryInfo
            SubDirs = di.GetDirectories
            Dim fdi As System.IO.DirectoryInfo
            For Each fdi In SubDirs
                ' Each recursive call has its own Try. A subfolder that cannot be listed keeps its
                ' node without children, and its siblings are still processed.
                ListFolders(Path & "\" & fdi.Name, TN.Nodes)
            Next fdi
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Pushes one search term into four search boxes on three forms, so the history stays the same
    ''' wherever the user searches.
    ''' </summary>
    Public Sub AddNewCboWords(ByVal Word As String)
        Try
            AddNewCboWord(frmMiniFind.cboSearchFor, Word)
            AddNewCboWord(frmSelvaDor.cboSearchFor, Word)
            AddNewCboWord(frmSelvaDor.cboSearchHybrid, Word)
            AddNewCboWord(frmSearchHybrid.cboSearchHybrid, Word)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each of the six advanced-search fields goes to the same box on both forms. Blank fields are
    ''' skipped by AddNewCboWord.
    ''' </summary>
    Public Sub AddNewAdvCboWords(ByVal AllWords As String, ByVal AnyWords As String, ByVal ExactPhrase As String, ByVal NotWords As String, ByVal Domain As String, ByVal LinksTo As String)
        Try

            With frmMiniFind
                AddNewCboWord(.cboAllWords, AllWords)
                AddNewCboWord(.cboAnyWords, AnyWords)
                AddNewCboWord(.cboExactPhrase, ExactPhrase)
                AddNewCboWord(.cboNotWords, NotWords)
                AddNewCboWord(.cboDomain, Domain)
                AddNewCboWord(.cboLinksTo, LinksTo)
            End With

            With frmSelvaDor
                AddNewCboWord(.cboAllWords, AllWords)
                AddNewCboWord(.cboAnyWords, AnyWords)
                AddNewCboWord(.cboExactPhrase, ExactPhrase)
                AddNewCboWord(.cboNotWords, NotWords)
                AddNewCboWord(.cboDomain, Domain)
                AddNewCboWord(.cboLinksTo, LinksTo)
            End With

        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    Public Sub AddNewSMCboWords(ByVal Word As String)
        Try
            AddNewCboWord(frmSearchOMatic.cboTarget, Word)
            AddNewCboWord(frmSelvaDor.cboSearchMatic, Word)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a trimmed, non-blank word once and selects it. If the word is already present, nothing
    ''' is added and the current selection stays unchanged.
    ''' </summary>
    Private Sub AddNewCboWord(ByVal cbo As ComboBox, ByVal Word As String)
        Try
            Word = Trim(Word)
            With cbo
                If Word <> Nothing Then
                    ' Items.Add returns the index the item actually landed at. In a sorted combo
                    ' this is its sorted position, so the new word is the one selected.
                    If InCbo(cbo, Word) = False Then .SelectedIndex = .Items.Add(Word)
                End If
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    'Returns True iff specified Item exists in XDropdownPickerControl
    Public Function InCbo(ByRef cbo As Object, ByVal sItem As String) As Boolean

        Dim iItem As Short

        Try
            sItem = UCase(Trim(sItem))
            ' If no item matches, the loop ends and the function returns its default False. It
            ' also returns False after a logged error.
            For iItem = 0 To cbo.Items.Count - 1

                'Since the combo's items are sorted, when we get far enough that the current item is alphabetically beyond
                '  the words we are looking for, we can just return false.
                If sItem = UCase(Trim(cbo.Items(iItem).ToString)) Then Return True
                ' For a sorted list the scan stops at the first item greater than the target, for
                ' example searching "CAT" stops at "DOG".
                If cbo.Sorted And sItem < UCase(Trim(cbo.Items(iItem).ToString)) Then Return False
            Next

        Catch ex As Exception
            LogError(ex)
        End Try

    End Function

    'Returns True iff specified Item exists in the ListView
    Public Function InListView(ByRef lvw As ListView, ByVal sItem As String, Optional ByVal SelectItem As Boolean = False) As Boolean

        ' Compares only each item's first-column text, ignoring case and outer spaces. With
        ' SelectItem, the first match is selected and scrolled into view without clearing other
        ' selections.
        Try
            sItem = UCase(Trim(sItem))
            For Each LVI As ListViewItem In lvw.Items
                If sItem = UCase(Trim(LVI.Text)) Then
                    If SelectItem Then
                        LVI.Selected = True
                        LVI.EnsureVisible()
                    End If
                    Return True
                End If
            Next

        Catch ex As Exception
            LogError(ex)
        End Try

        Return False

    End Function

    Public Function SetCbo(ByVal cbo As Object, ByVal TargetText As String) As Boolean

        Dim iItem As Short

        Try
            With cbo
                If .Items.Count > 0 Then
                    For iItem = 0 To .Items.Count - 1
                        ' This match ignores case but not spaces. With no match, a fixed list
                        ' selects its first item, a box the user types in shows the text itself,
                        ' and the function falls through to return False.
                        If UCase(.Items(iItem).ToString) = UCase(TargetText) Then
                            .SelectedIndex = iItem
                            Return True
                        End If
                    Next
                End If
                If .DropDownStyle <> ComboBoxStyle.DropDownList Then
                    ' The old selection is cleared first, so the box shows TargetText rather than
                    ' the text of a previously selected item.
                    .SelectedIndex = -1
                    .Text = TargetText
                ElseIf .Items.Count > 0 Then
                    .SelectedIndex = 0
                End If
            End With
        Catch ex As Exception
            LogError(ex)
            Return False
        End Try

    End Function

#Region " UI Utilities "
    ''' <summary>
    ''' With NoClear the source items are appended. SelectedIndex is still copied by position, so if
    ''' Dest already held 3 items and Source has index 1 selected, Dest selects its own old second
    ''' item.
    ''' </summary>
    Public Sub CopyCbo(ByRef Source As Object, ByRef Dest As Object, Optional ByVal NoClear As Boolean = False)
        Try
            If NoClear = False Then Dest.Items.Clear()
            For Each A In Source.Items
                Dest.Items.Add(A)
            Next
            Dest.SelectedIndex = Source.SelectedIndex
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the current column flips the direction, while a new column starts ascending.
    ''' iCurSortCol and bDesc are ByRef, so the caller's stored state follows each click.
    ''' </summary>
    Public Sub SortListView(ByRef lvw As ListView, ByRef iCurSortCol As Short, ByVal iNewSortCol As Short, ByRef bDesc As Boolean)

        Dim SC As New SortClass

        Try
            SC.column = iNewSortCol
            '  Determine whether the data is numeric or text.
            '  Return type numeric if the first item can be converted to a number.
            If lvw.Items.Count > 0 Then
                If lvw.Items(0).SubItems.Count > iNewSortCol Then
                    SC.bNumeric = True
                    For Each Item As ListViewItem In lvw.Items
                        If Not IsNumeric(Item.SubItems(iNewSortCol).Text.ToUpper.Trim) Then
                            SC.bNumeric = False
                            Exit For
                        End If
                    Next
                End If
            End If
            ' For example, with the current column 2 and ascending order, clicking 2 gives
            ' descending. Clicking 3 then gives ascending and sets the current column to 3.
            If iNewSortCol = iCurSortCol Then bDesc = Not bDesc Else bDesc = False
            SC.AltSort = bDesc
            iCurSortCol = iNewSortCol
            '  Set the ListViewItemSorter property to a new ListViewItemComparer
            '  object. Setting this property immediately sorts the 
            '  ListView using the ListViewItemComparer object.
            lvw.ListViewItemSorter = SC
            ' Sorting moves rows, so the alternating stripes are reapplied in the new order.
            ColorListRows(lvw, Color.MidnightBlue, Color.Lavender, Color.WhiteSmoke)
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Color1 starts False, so the first row gets BackColor2 and the rows then alternate 2, 1, 2,
    ''' 1.
    ''' </summary>
    Public Sub ColorListRows(ByRef lvw As ListView, ByVal ForeColor As System.Drawing.Color, ByVal BackColor1 As System.Drawing.Color, ByVal BackColor2 As System.Drawing.Color)

        Dim Color1 As Boolean = False
        Dim i As Short

        Try
            For i = 0 To lvw.Items.Count - 1
                With lvw.Items(i)
                    .ForeColor = ForeColor
                    If Color1 Then
                        .BackColor = BackColor1
                    Else
                        .BackColor = BackColor2
                    End If
                    Color1 = Not Color1
                End With
            Next i
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
#End Region

#Region " ToolStrip Handling "
    ''' <summary>
    ''' The Tag keeps the SearchButton itself, so it can be read back from the menu item later.
    ''' </summary>
    Public Sub SetSearchButtonAppearance(ByVal SearchButton As SearchButton, ByRef tsbTarget As ToolStripMenuItem)
        Try
            With tsbTarget
                .Tag = SearchButton
                .Text = SearchButton.Text
                .ToolTipText = SearchButton.Tooltip
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The drop-down overload only stores the button in Tag and leaves the visible text and tooltip
    ''' unchanged.
    ''' </summary>
    Public Sub SetSearchButtonAppearance(ByVal SearchButton As SearchButton, ByRef tsbTarget As ToolStripDropDownButton)
        Try
            With tsbTarget
                .Tag = SearchButton
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The existing entries are cleared first, so calling this again rebuilds the menu instead of
    ''' adding duplicates. Folder items recurse through the private overload to form nested
    ''' submenus.
    ''' </summary>
    Public Sub MakeSearchButtonItems(ByVal SearchButton As SearchButton, ByRef tsbTarget As ToolStripDropDownButton)
        Try
            With tsbTarget
                .DropDownItems.Clear()
                For Each SearchButtonItem As SearchButtonItem In SearchButton.Items
                    Dim MenuItem As ToolStripMenuItem = .DropDownItems.Add(SearchButtonItem.Text)
                    MenuItem.Tag = SearchButtonItem
                    If SearchButtonItem.ItemType = SearchButtonItem.ItemTypes.IT_FOLDER Then
                        MakeSearchButtonItems(SearchButtonItem.Items, MenuItem)
                    End If
                Next
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the same per-item pattern one level down. Folders nested inside folders keep
    ''' recursing with no depth limit.
    ''' </summary>
    Private Sub MakeSearchButtonItems(ByVal SearchButtonItems As Collection, ByRef ParentMenuItem As ToolStripMenuItem)
        Try
            With ParentMenuItem
                For Each SearchButtonItem As SearchButtonItem In SearchButtonItems
                    Dim TSbTarget As ToolStripMenuItem = .DropDownItems.Add(SearchButtonItem.Text)
                    TSbTarget.Tag = SearchButtonItem
                    If SearchButtonItem.ItemType = SearchButtonItem.ItemTypes.IT_FOLDER Then
                        MakeSearchButtonItems(SearchButtonItem.Items, TSbTarget)
                    End If
                Next
            End With
        Catch ex As Exception
            LogError(ex)
        End Try
    End Sub
#End Region

#Region " File Handling "
    ''' <summary>
    ''' Returns the text after the last backslash, or the whole string if it has none. A path ending
    ''' in a backslash gives an empty string.
    ''' </summary>
    Public Function FileNameOnly(ByVal sFullSpec As String, ByVal Ext As FileNameExt) As String

        Dim i As Integer
        Dim sFN As String
        Try
            sFN = Nothing
            If InStr(sFullSpec, "\") = 0 Then
                sFN = sFullSpec
            Else
                For i = Len(sFullSpec) To 1 Step -1
                    If Mid(sFullSpec, i, 1) = "\" Then
                        sFN = Microsoft.VisualBasic.Right(sFullSpec, Len(sFullSpec) - i)
                        Exit For
                    End If
                Next
            End If
            If Ext = Globals.FileNameExt.EXT_DROP Then
                ' InStr returns 0 when there is no dot, which counts as False. Otherwise the name
                ' is cut at the first dot, so "C:\a\report.v2.txt" gives "report".
                If InStr(sFN, ".") Then sFN = Microsoft.VisualBasic.Left(sFN, InStr(sFN, ".") - 1)
            End If
            Return sFN
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Keeps everything up to and including the last backslash, so "C:\a\b.txt" gives "C:\a\". A
    ''' spec already ending in a backslash is returned as is, and one with no backslash gives
    ''' Nothing.
    ''' </summary>
    Public Function FilePathOnly(ByRef FullSpec As String) As String

        Dim i As Short
        Dim sFN As String

        Try
            sFN = Nothing
            If Microsoft.VisualBasic.Right(FullSpec, 1) = "\" Then
                sFN = FullSpec
            Else
                For i = Len(FullSpec) To 1 Step -1
                    If Mid(FullSpec, i, 1) = "\" Then
                        sFN = Microsoft.VisualBasic.Left(FullSpec, i)
                        Exit For
                    End If
                Next
            End If
            Return sFN
        Catch ex As Exception
            LogError(ex)
            Return Nothing
        End Try

    End Function
#End Region

End Module
