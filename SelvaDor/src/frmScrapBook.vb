Option Explicit On

Imports UrlLib
Imports ParseLib

Public Class frmScrapBook
    'set when combos are being re-loaded
    Dim bSettingCBO As Boolean = False

    'set to true when current page is modifed
    Dim bPageDirty As Boolean = False

    'default font used for time/date stamp
    Dim StdFont As New Font("Arial", 8)

    'default color used for time/date stamp
    Dim StdColor As Color = Color.Black

    Dim LastLeft As Short
    Dim LastTop As Short

    'global control variables used for printing
    Dim PrintText As String                             'text to print
    Dim PrintSource As String                           'whole text of the print job
    ''' <summary>
    ''' The same font is used both to measure and to draw each page, so changing it changes where
    ''' pages break.
    ''' </summary>
    Dim PrintFont As New Font("Arial", 10)              'default font used for printing
    ''' <summary>
    ''' In this form it is only loaded with a page file to read that page's plain text for printing.
    ''' </summary>
    Dim rtfPrint As New RichTextBox                     'use to calculate page heights

    ''' <summary>
    ''' AllowDrop must be on for the drag events of rtfScraps to fire.
    ''' </summary>
    Private Sub frmScrapBook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'turn on drag/drop processing
        Me.rtfScraps.AllowDrop = True
    End Sub

    Private Sub frmScrapBook_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
        Try
            'in v0.7.73, we had to leave this event, as we're moving the window in code, and the location_changing, and windowstate logic
            'doesn't work with a custom app control box.
            'The whole problem with this stupid feature is, that if you hit the maximize button, the location never changes
            '(which is not surprising, as you're maximizeing the window), and we now have no way to detect this event.
            'So... we now just keep track of where the window is currently located, each time the form move,
            'and use these location to do the window repositioning
            'saving and restoring.  This has the added benefit of meaning we have window location whether we close
            'properly, or are killed due to a system crash
            LastLeft = CShort(Me.Left)
            ' These are updated on every move. A position outside the Short range overflows CShort
            ' and is only logged.
            LastTop = CShort(Me.Top)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub frmScrapBook_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Try
            rtfScraps.Size = New Size(pnlScraps.Width - 4, pnlScraps.Height - 4)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub SetZoom(ByVal ZoomFactor As Single)
        Try
            Dim OldPercent As Single = rtfScraps.ZoomFactor
            ' ScrapBookZoom is set before the control is. A factor the control rejects still
            ' changes the stored value, and the error is only logged. The label shows the rounded
            ' percent, so 1.25 gives "125%".
            ScrapBookZoom = ZoomFactor
            rtfScraps.ZoomFactor = ZoomFactor
            tssZoom.Text = CInt(100 * ZoomFactor).ToString & "%"
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the character index of the match, or -1 when there is nothing more to search. A
    ''' Start of -1 searches the page from its beginning. Each flag is added at most once, so +=
    ''' gives the same result as Or here.
    ''' </summary>
    Public Function Find(ByVal Target As String, Optional ByVal Start As Integer = -1, Optional ByVal MatchCase As Boolean = False, Optional ByVal WholeWord As Boolean = False) As Integer
        Dim MyFind As RichTextBoxFinds = RichTextBoxFinds.None
        Dim Where As Short = CShort(frmFind.cboWhere.SelectedIndex)     '0=current page, 1=current book, 2=all books
        Dim pos As Integer = -1
        Dim NextBook As String
        Dim tmpTOC As Collection

        Try
            'save match case and whole word, and match case
            If MatchCase = True Then MyFind += RichTextBoxFinds.MatchCase
            If WholeWord = True Then MyFind += RichTextBoxFinds.WholeWord
            If Start <> -1 Then
                If Start < rtfScraps.TextLength Then
                    pos = rtfScraps.Find(Target, Start, MyFind)
                Else
                    Select Case Where
                        Case 0                                                                  'current page
                            Return -1
                        Case 1                                                                  'Current Book
                            If cboPages.SelectedIndex > cboPages.Items.Count Then Return -1          'nothing more to search, so stop
                        Case 2                                                                  'All books
                            If cboPages.SelectedIndex > cboPages.Items.Count And cboBooks.SelectedIndex > cboBooks.Items.Count Then Return -1          'nothing more to search, so stop
                    End Select
                End If
            Else
                pos = rtfScraps.Find(Target, MyFind)
            End If


            If Where = 0 Or pos <> -1 Then                 'for current page, or if string found, we're all done
                If pos <> -1 Then rtfScraps.Select(pos, Len(Target)) 'Mono's Find leaves the match unselected
                Return pos
            Else
                'nothing in current part of page, so keep seeking

                'see if there are more pages
                If cboPages.SelectedIndex < cboPages.Items.Count - 1 Then               'if we aren't already on the last page, do that first
                    Return ExtendedFind(Target, CurrentBook, CStr(cboPages.Items(cboPages.SelectedIndex + 1).File), MatchCase, WholeWord)
                Else
                    If Where = 2 _
                    And cboBooks.SelectedIndex < cboBooks.Items.Count - 1 Then            'if we aren't already on the last page, and books, do that first
                        'move to next book
                        NextBook = CStr(cboBooks.Items(cboBooks.SelectedIndex + 1))
                        ' The TOC is 1-based. A book with no pages makes tmpTOC(1) throw, and the
                        ' handler returns -1.
                        tmpTOC = GetTOC(NextBook)
                        Return ExtendedFind(Target, NextBook, CStr(tmpTOC(1).File), MatchCase, WholeWord)
                    Else
                        'nothing left to search, so stop
                        Return -1
                    End If

                End If

            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Walks page files in TOC order, loading each into the hidden rtfSearch and searching it from
    ''' the start. On a hit it switches the visible book and page and returns the index. It returns
    ''' -1 when it wraps back to StartPage in StartBook, or at the end of the book when frmFind is
    ''' not set to search all books.
    ''' </summary>
    Public Function ExtendedFind(ByVal Target As String, ByVal StartBook As String, ByVal StartPage As String, Optional ByVal MatchCase As Boolean = False, Optional ByVal WholeWord As Boolean = False) As Integer
        'this routine actually moves from page to page to book to book
        'letting the calling funciton just worry about the current page
        'if it returns a -1 then there's nothing more to search, otherwise
        'we'll return the index of the character and leave it selected
        'on the appropriate page
        Dim MyFind As RichTextBoxFinds = RichTextBoxFinds.None
        Dim pos As Integer
        Dim rtfSearch As New RichTextBox
        Dim TOC As Collection
        Dim curPage As Classes.PageEntry
        Dim Searching As Boolean = False
        Dim BookPath As String = StartBook
        Dim PageFile As String = StartPage
        Dim ThisBook As Short = CShort(cboBooks.SelectedIndex)
        Dim ThisPage As Short

        Try
            'save match case and whole word, and match case
            If MatchCase Then MyFind += RichTextBoxFinds.MatchCase
            If WholeWord Then MyFind += RichTextBoxFinds.WholeWord

            'get the current TOC
            TOC = GetTOC(BookPath)

            'see where in the book we are based on the pagenumber
            For ThisPage = 1 To CShort(TOC.Count)
                curPage = TOC(ThisPage)
                If curPage.File = PageFile Then Exit For        'this is the page we're currently on
            Next

            ' Searching is never set inside the loop, so it ends only through one of the Return
            ' statements or the error handler.
            While Searching = False

                Debug.WriteLine("Searching: " & BookPath & "." & PageFile)
                ' sScrapPath is joined without a separator, so it must end with one. A missing
                ' page file throws and the search returns -1.
                rtfSearch.LoadFile(sScrapPath & BookPath & "\" & PageFile & ".rtf")
                pos = rtfSearch.Find(Target, MyFind)

                If pos <> -1 Then
                    'if we found something, we need to set the current page/book to the 
                    'page/book we found it on
                    Debug.WriteLine("Found target at " & CStr(pos))
                    If CurrentBook <> BookPath Then
                        'wrong book, so we need to reload the right book and page, then find the target
                        'in that book/page combination
                        SetCurrentBook(BookPath)
                        SetCurrentPage(PageFile)
                        ' The match was found in rtfSearch, so the same search runs on the visible
                        ' box to select the text there. Both boxes hold the same file, so
                        ' positions agree.
                        rtfScraps.Find(Target, MyFind)            'find it again to set the positions back to set again
                    Else
                        If CurrentPage <> PageFile Then
                            SaveCurrentPage("ExtendedFind")
                            SetCurrentPage(PageFile)
                            rtfScraps.Find(Target, MyFind)        'find it again to set the positions back to set again
                        End If
                    End If
                    rtfScraps.Select(pos, Len(Target))          'probably got changed by the change in book/page
                    Return pos
                Else
                    'nothing in current part of page, so keep seeking

                    'see if there are more pages
                    If ThisPage < TOC.Count Then                'if we aren't already on the last page, do that first
                        ThisPage += 1S                          'move to next page
                        curPage = TOC(ThisPage)
                        PageFile = curPage.File
                        If PageFile = StartPage And BookPath = StartBook Then Return -1
                    Else
                        ' Only the all-books mode moves on to another book. After the last book it
                        ' wraps to the first one.
                        If frmFind.cboWhere.SelectedIndex = 2 Then
                            ThisBook += 1S

                            'if we've run out of books to search, there's nothing left to search,
                            'so just go back to the first book
                            If ThisBook >= cboBooks.Items.Count Then ThisBook = 0S
                            BookPath = CStr(cboBooks.Items(ThisBook))       'reload new book
                            TOC = GetTOC(BookPath)
                            ThisPage = 1S                                   'start with first page is new book
                            curPage = TOC(ThisPage)
                            PageFile = curPage.File
                            'see if we're back on the original page and book
                            If PageFile = StartPage And BookPath = StartBook Then Return -1
                        Else
                            'if we arent searching over all books, and we're back
                            'at the first page, there's nothing left to search,
                            'so we're dine
                            Return -1
                        End If

                    End If

                End If

            End While
            rtfSearch.Dispose()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' No text is changed here; this only selects the next match on the visible page and returns
    ''' its index, or -1 when there is none. ReplaceAll types over each selected match.
    ''' </summary>
    Public Function Replace(ByVal Target As String, Optional ByVal Start As Integer = -1, Optional ByVal MatchCase As Boolean = False, Optional ByVal WholeWord As Boolean = False) As Integer
        Dim MyFind As RichTextBoxFinds = RichTextBoxFinds.None
        Dim pos As Integer
        Try
            'save match case and whole word, and match case
            If MatchCase Then MyFind += RichTextBoxFinds.MatchCase
            If WholeWord Then MyFind += RichTextBoxFinds.WholeWord
            If Start <> -1 Then
                pos = rtfScraps.Find(Target, Start, MyFind)
            Else
                pos = rtfScraps.Find(Target, MyFind)
            End If
            If pos <> -1 Then rtfScraps.Select(pos, Len(Target))     'Mono's Find leaves the match unselected
            Return pos
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return -1
        End Try
    End Function

    Public Function ReplaceAll(ByVal Target As String, ByVal NewText As String, Optional ByVal MatchCase As Boolean = False, Optional ByVal WholeWord As Boolean = False) As Integer
        'replaces every match on the visible page, and returns how many were replaced
        Dim pos As Integer
        Dim Count As Integer = 0
        Try
            pos = Replace(Target, 0, MatchCase, WholeWord)
            Do While pos <> -1
                'typing over the selection marks the page changed
                rtfScraps.SelectedText = NewText
                Count += 1
                'go on after the new text, so it is not searched again
                pos = Replace(Target, pos + Len(NewText), MatchCase, WholeWord)
            Loop
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Count
    End Function

#Region " Form Commands "
    '**********************
    '**  FORM ELEMENTS ****
    '**********************

    Private Sub frmScrapBook_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            'if the closing event was called
            'by the windows shutdow procedures, exit normally
            'otherwise just hide this depressingly ugly window with the
            'dreadful "X" that no one can find
            If e.CloseReason <> CloseReason.ApplicationExitCall Then
                'don't close, just hide the window, but remember where it was last time
                e.Cancel = True
                SetScrapbookWindow(False)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region " Menu Commands "
    Private Sub tsmNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmNew.Click
        Try
            SaveCurrentPage("tsmNew_Click")
            With frmNew
                .InitForm("Add ScrapBook", "ScrapBook", False, Nothing)
                .ShowDialog()
                If .DialogResult = System.Windows.Forms.DialogResult.OK Then
                    MakeScrapBook(.NewName)
                    ShowBooks()
                    SetCurrentBook(.NewName)
                    SetCurrentPage("pg000001")
                End If
            End With

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpen.Click
        Try
            With frmOpenScrapBook
                .ShowBooks()
                If .ShowDialog(Me) = System.Windows.Forms.DialogResult.OK And .lstPages.SelectedItem IsNot Nothing Then
                    SaveCurrentPage("tsmOpen_Click")
                    SetCurrentBook(.lstBooks.SelectedItem.ToString)
                    SetCurrentPage(CStr(.lstPages.SelectedItem.File))
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try

    End Sub

    Private Sub tsmSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSave.Click
        Try
            SaveCurrentPage("tsmSave_Click")
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintCurrentPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintCurrentPage.Click
        'This routine is used to print the current page "Current Page..."
        Try
            ' Printing uses the plain Text, so fonts, colors and alignment are dropped.
            ' CurrentPage is the page's file name, such as pg000003, not its title.
            PrintDoc("Scrapbook: " & CurrentBook & "    Page " & CurrentPage & vbCrLf & vbCrLf & rtfScraps.Text)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintCurrentBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintCurrentBook.Click
        'This routine is used to print the all page in the scrapbook "Current Book..."
        Dim curTOCPage As Classes.PageEntry
        Dim TOCPage As Short
        Dim Buffer As String = ""
        Try
            SaveCurrentPage("tsmPrintCurrentBook_Click")    'the pages are read from their files
            'build the string for the entire book
            For TOCPage = 1 To CurrentTOC.Count
                curTOCPage = CurrentTOC(TOCPage)

                rtfPrint.Clear()
                rtfPrint.LoadFile(sScrapPath & CurrentBook & "\" & curTOCPage.File & ".rtf")

                'build buffer and if we Then wish to print the page numbers, do that

                Buffer = Buffer & "Scrapbook: " & CurrentBook & "    Page " & CStr(TOCPage) & vbCrLf & vbCrLf

                Buffer = Buffer & rtfPrint.Text & vbCrLf & vbCrLf & vbCrLf

            Next TOCPage

            'print the entire book as a block
            PrintDoc(Buffer)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintPages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintPages.Click
        'This routine is used to print range of pages in the scrapbook "Pages..."
        Dim curTOCPage As Classes.PageEntry
        Dim TOCPage As Short
        Dim Buffer As String = ""
        Dim FirstVal, LastVal As Short

        Try
            SaveCurrentPage("tsmPrintPages_Click")    'the pages are read from their files
            'set up the dialog box to ask for start and end pages
            With frmPrintPages
                ' Both spinners are capped at the current page count so the chosen range stays
                ' inside CurrentTOC. If First is above Last, the loop runs no times and an empty
                ' string is printed.
                .updFirst.Maximum = CurrentTOC.Count
                .updLast.Maximum = CurrentTOC.Count
                .updFirst.Value = Min(.updFirst.Value, CurrentTOC.Count)
                .updLast.Value = Min(.updLast.Value, CurrentTOC.Count)
                If .ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                FirstVal = Convert.ToInt16(.updFirst.Value)
                LastVal = Convert.ToInt16(.updLast.Value)
            End With

            'build the string for the entire book
            For TOCPage = FirstVal To LastVal
                curTOCPage = CurrentTOC(TOCPage)

                rtfPrint.Clear()
                rtfPrint.LoadFile(sScrapPath & CurrentBook & "\" & curTOCPage.File & ".rtf")

                'build buffer and if we then wish to print the page numbers, do that

                Buffer = Buffer & "Scrapbook: " & CurrentBook & "    Page " & CStr(TOCPage) & vbCrLf & vbCrLf

                Buffer = Buffer & rtfPrint.Text & vbCrLf & vbCrLf & vbCrLf

            Next TOCPage

            'print the entire rangeof pages
            PrintDoc(Buffer)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintSelection.Click
        'This routine is used to print the selected text in the scrapbook "Selection..."
        Try
            PrintDoc("Scrapbook: " & CurrentBook & "    Page " & CurrentPage & "    (Selected Text)" & vbCrLf & vbCrLf & rtfScraps.SelectedText)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintPreviewCurrentPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintPreviewCurrentPage.Click
        'This routine is used to preview the current page "Current Page..."
        Try
            PrintPreviewDoc("Scrapbook: " & CurrentBook & "    Page " & CurrentPage & vbCrLf & vbCrLf & rtfScraps.Text)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintPreviewCurrentBook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintPreviewCurrentBook.Click
        'This routine is used to print the all page in the scrapbook "Current Book..."
        Dim curTOCPage As Classes.PageEntry
        Dim TOCPage As Short
        Dim Buffer As String = ""
        Try
            SaveCurrentPage("tsmPrintPreviewCurrentBook_Click")    'the pages are read from their files
            'build the string for the entire book
            For TOCPage = 1 To CurrentTOC.Count
                curTOCPage = CurrentTOC(TOCPage)

                rtfPrint.Clear()
                rtfPrint.LoadFile(sScrapPath & CurrentBook & "\" & curTOCPage.File & ".rtf")

                'build buffer and if we Then wish to print the page numbers, do that

                Buffer = Buffer & "Scrapbook: " & CurrentBook & "    Page " & CStr(TOCPage) & vbCrLf & vbCrLf

                Buffer = Buffer & rtfPrint.Text & vbCrLf & vbCrLf & vbCrLf

            Next TOCPage

            'print the entire book as a block
            PrintPreviewDoc(Buffer)

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintPreviewPages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintPreviewPages.Click
        'This routine is used to print range of pages in the scrapbook "Pages..."
        Dim curTOCPage As Classes.PageEntry
        Dim TOCPage As Short
        Dim Buffer As String = ""
        Dim FirstVal, LastVal As Short

        Try
            SaveCurrentPage("tsmPrintPreviewPages_Click")    'the pages are read from their files
            'set up the dialog box to ask for start and end pages
            With frmPrintPages
                .updFirst.Maximum = CurrentTOC.Count
                .updLast.Maximum = CurrentTOC.Count
                .updFirst.Value = Min(.updFirst.Value, CurrentTOC.Count)
                .updLast.Value = Min(.updLast.Value, CurrentTOC.Count)
                If .ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                FirstVal = Convert.ToInt16(.updFirst.Value)
                LastVal = Convert.ToInt16(.updLast.Value)
            End With

            'build the string for the entire book
            For TOCPage = FirstVal To LastVal
                curTOCPage = CurrentTOC(TOCPage)

                rtfPrint.Clear()
                rtfPrint.LoadFile(sScrapPath & CurrentBook & "\" & curTOCPage.File & ".rtf")

                'build buffer and if we then wish to print the page numbers, do that

                Buffer = Buffer & "Scrapbook: " & CurrentBook & "    Page " & CStr(TOCPage) & vbCrLf & vbCrLf

                Buffer = Buffer & rtfPrint.Text & vbCrLf & vbCrLf & vbCrLf

            Next TOCPage

            'print the entire rangeof pages
            PrintPreviewDoc(Buffer)

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPrintPreviewSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPrintPreviewSelection.Click
        'This routine is used to print the selected text in the scrapbook "Selection..."
        Try
            PrintPreviewDoc("Scrapbook: " & CurrentBook & "    Page " & CurrentPage & "    (Selected Text)" & vbCrLf & vbCrLf & rtfScraps.SelectedText)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPageSetup.Click
        Try
            ' psdPrint, dlgPrint and dlgPrintPreview all point at pdPrint, so settings made here
            ' apply to both printing and preview.
            psdPrint.ShowDialog()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Try
            SetScrapbookWindow(False)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    Private Sub tsmUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUndo.Click
        Try
            bPageDirty = True
            rtfScraps.Undo()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRedo.Click
        Try
            bPageDirty = True
            rtfScraps.Redo()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCut.Click
        Try
            bPageDirty = True
            rtfScraps.Cut()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCopy.Click
        Try
            bPageDirty = True
            rtfScraps.Copy()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPaste.Click
        Try
            bPageDirty = True
            rtfScraps.Paste()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDelete.Click
        Try
            bPageDirty = True
            rtfScraps.Cut()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFind.Click
        Try
            ' frmFind is shared with other hosts. Its position and choices are reset only when
            ' another host used it last, so repeated Find keeps where the user left it.
            If CurrentFindHost <> FindHosts.FH_SCRAPBOOK Then
                CurrentFindHost = FindHosts.FH_SCRAPBOOK
                frmFind.Location = ScrapBookFindLocation
                frmFind.SetSearchChoices(2)
            End If
            If frmFind.Visible = False Then frmFind.Show()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFindNext.Click
        Try
            Dim Target As String
            With frmFind
                ' In VB a string compared with = Nothing is also True when it is empty, so a blank
                ' search box opens the dialog instead. Example: a selection at 10 with length 4
                ' starts the next search at 15.
                Target = Trim(.cboTarget.Text)
                If Target = Nothing Then
                    If .Visible = False Then .ShowDialog(Me)
                Else
                    Find(Target, rtfScraps.SelectionStart + rtfScraps.SelectionLength + 1, .chkMatchCase.Checked, .chkWholeWord.Checked)
                End If
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmReplace.Click
        Dim Target As String
        Dim NewText As String
        Try
            'the target and its options are the Find window's; with no target, that window is shown
            Target = Trim(frmFind.cboTarget.Text)
            If Target = Nothing Then
                tsmFind_Click(sender, e)
            Else
                ' InputBox gives an empty string for Cancel, so an empty answer replaces nothing.
                NewText = InputBox("Replace every """ & Target & """ on this page with:", "Replace")
                If NewText <> Nothing Then
                    MsgBox(CStr(ReplaceAll(Target, NewText, frmFind.chkMatchCase.Checked, frmFind.chkWholeWord.Checked)) & " replaced", MsgBoxStyle.OkOnly, "Replace")
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSelectAll.Click
        Try
            rtfScraps.SelectAll()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmDateTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDateTime.Click
        ' Time stamp
        Try
            TimeStamp()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFont.Click
        Try
            If FontDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' StdFont is replaced as well, so later time stamps use the last font picked here.
                ' The same applies to StdColor below.
                StdFont = FontDialog.Font
                rtfScraps.SelectionFont = FontDialog.Font
                bPageDirty = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmColor.Click
        Try
            If ColorDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                StdColor = ColorDialog.Color
                rtfScraps.SelectionColor = ColorDialog.Color
                bPageDirty = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub AlignClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAlignRight.Click, tsmAlignLeft.Click, tsmAlignCenter.Click
        'All three buttons on the Format/Alignment menu use this event

        Dim mnu As ToolStripMenuItem
        Try
            mnu = CType(sender, ToolStripMenuItem)
            'set the tag for button/menu to the constant value for that alignment
            ' then I can access both the menu and toolbar button Check status directly.
            ' the update button bar and menu execute sub routine
            With rtfScraps
                ' The designer stores Tag as the strings "1", "2" and "3", which are converted for
                ' these numeric cases. Tags and cases must stay in step.
                Select Case mnu.Tag
                    Case 1 : .SelectionAlignment = HorizontalAlignment.Left
                    Case 2 : .SelectionAlignment = HorizontalAlignment.Center
                    Case 3 : .SelectionAlignment = HorizontalAlignment.Right
                End Select
            End With
            bPageDirty = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmAddPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAddPage.Click
        Try
            SaveCurrentPage("tsmAddPage_Click")
            AddNewPage()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmInsertPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmInsertPage.Click
        Try
            SaveCurrentPage("tsmInsertPage_Click")
            AddNewPage(CurrentPage)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmRemovePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRemovePage.Click
        Try
            ' The last page cannot be removed, so a book always keeps at least one entry in its
            ' TOC.
            If CurrentTOC.Count < 2 Then
                MsgBox("A ScrapBook must have at least 1 page")
            Else
                If MsgBox("Permanently delete page: " & cboPages.Text & " from ScrapBook: " & CurrentBook & "?", MsgBoxStyle.OkCancel, "Confirm Page Removal") = MsgBoxResult.Ok Then

                    RemoveCurrentPage()
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    Private Sub btnPagePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPagePrev.Click
        '(<-|) button on toolbar
        Try
            If cboPages.SelectedIndex > 0 Then
                ' Saving here clears bPageDirty, so the save inside the page handler that follows
                ' writes nothing a second time.
                SaveCurrentPage("btnPagePrev_Click")
                cboPages.SelectedIndex -= 1
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnPageNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPageNext.Click
        '(|->) button on toolbar
        Try
            If cboPages.SelectedIndex < cboPages.Items.Count - 1 Then
                SaveCurrentPage("btnPageNext_Click")
                cboPages.SelectedIndex += 1
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub btnPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPaste.Click
        'Ctrl+V, paste, button
        Try
            bPageDirty = True
            rtfScraps.Paste()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Private Sub btnDateStamp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDateStamp.Click
        Try
            TimeStamp()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tssZoom_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tssZoom.ButtonClick
        'if the button is pressed, just zoom in one level
        'if the zoom list part of the button is pressed
        'then we're dealing with menu events
        Try
            If Not tssZoom.DropDownButtonPressed Then
                ' Each step adds 0.25, so 100% goes to 125%.
                SetZoom(rtfScraps.ZoomFactor + 0.25F)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmZoomIn.Click
        'zoom in one level from current
        Try
            SetZoom(rtfScraps.ZoomFactor + 0.25F)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmZoomOut.Click
        'zoom out one level from current
        Try
            SetZoom(rtfScraps.ZoomFactor - 0.25F)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmZoomSpecificClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            tsmZoom400.Click, tsmZoom200.Click,
            tsmZoom150.Click, tsmZoom125.Click, tsmZoom100.Click,
            tsmZoom75.Click, tsmZoom50.Click
        Try
            ' Each zoom item's Tag holds the factor as text, such as "1.5" for 150%. It must stay
            ' in step with the item's label.
            SetZoom(CType(sender.tag, Single))
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub tsmZoomCustom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmZoomCustom.Click
        Try
            With frmZoom
                .ShowDialog(Me)
                If .DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub
                ' Example: 150 in the spinner gives a factor of 1.5.
                SetZoom(CType(.updPercent.Value / 100, Single))
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub cboBooks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBooks.SelectedIndexChanged
        'switch to newly selected scrapbook
        Try
            ' While bInitializing is set, nothing is saved and the first page is left to
            ' OpenScrapBook.
            If bInitializing = False Then SaveCurrentPage("cboBooks_SelectedIndexChanged")
            OpenScrapBook(cboBooks.SelectedItem.ToString)
            If bInitializing = False Then
                If CurrentTOC.Count > 0 Then
                    SetCurrentPage(CStr(CurrentTOC(1).File))
                End If
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub cboPages_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPages.SelectedIndexChanged
        'switch to newly selected page
        Dim curPage As Classes.PageEntry
        Try
            If cboPages.SelectedItem IsNot Nothing Then
                ' SaveCurrentPage writes to CurrentPage, which still names the page being left at
                ' this point. CurrentPage only moves to the new page after the new file is loaded,
                ' so the save must stay before that assignment or the old text would overwrite the
                ' new page's file.
                If bInitializing = False And bSettingCBO = False Then SaveCurrentPage("cboPages_SelectedIndexChanged")

                curPage = CType(cboPages.SelectedItem, Classes.PageEntry)

                ' The box is given its window before the page goes in: when the window is made (on a
                ' hidden form, at its first show) Mono's RichTextBox gives the whole text its own font.
                If Not rtfScraps.IsHandleCreated Then rtfScraps.Handle.ToString()
                rtfScraps.Clear()
                ' LoadFile fires TextChanged, which sets bPageDirty. The flag is cleared again
                ' only after the load, so a freshly opened page is not counted as edited.
                rtfScraps.LoadFile(sScrapPath & CurrentBook & "\" & curPage.File & ".rtf")
                ' Undo and Redo keep to the page on view (Mono's LoadFile leaves the last page's edits
                ' to undo).
                rtfScraps.ClearUndo()
                'version 0.7.45 - we must now save the zoom level for teh scrapbok window
                'since we have moved the actual display of the zoom level selection here.
                SetZoom(ScrapBookZoom)
                ' The caret starts at the end so pasted scraps and stamps land below the existing
                ' text.
                rtfScraps.SelectionStart = rtfScraps.TextLength   'start at the end of the text

                CurrentPage = CStr(cboPages.SelectedItem.File)
                bPageDirty = False

            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub rtfScraps_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles rtfScraps.DragEnter
        'add the scrap dragged out of the browser window to this notes scrapbook file
        Try
            If e.Data.GetDataPresent(DataFormats.Text, True) Then
                rtfScraps.AppendText(e.Data.GetData(DataFormats.Text).ToString)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    Private Sub rtfScraps_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs) Handles rtfScraps.LinkClicked
        Try
            TakeDefaultAction(e.LinkText)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region

#Region "Link Handling"
    Private Sub TakeDefaultAction(ByVal URL As String)
        Dim NewTab As Boolean = True                'set to false if/when there is a researvation about this

        Try
            Select Case DefaultBrowser
                Case BrowserTypes.BT_FIREFOX
                    If NewTab Then NewFireFoxTab(URL) Else NewFireFoxWindow(URL)
                Case BrowserTypes.BT_EXPLORER
                    If NewTab Then NewExplorerTab(URL) Else NewExplorerWindow(URL)
                Case BrowserTypes.BT_OPERA
                    If NewTab Then NewOperaTab(URL) Else NewOperaWindow(URL)
                Case BrowserTypes.BT_FLOCK
                    If NewTab Then NewFlockTab(URL) Else NewFlockWindow(URL)
                Case BrowserTypes.BT_CHROME
                    If NewTab Then NewChromeTab(URL) Else NewChromeWindow(URL)
                Case BrowserTypes.BT_USER
                    If NewTab Then NewUserTab(URL) Else NewUserWindow(URL)
            End Select
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewExplorerTab(ByVal URL As String)
        Try
            ' TopMost is set before the browser starts so this window stays in front of it.
            ' tmrTopMostEnd clears it after its 1000 ms interval.
            TopMost = True
            ' Process.Start on a URL alone opens it with the shell's handler for that URL.
            System.Diagnostics.Process.Start(FixURL(URL))               'think this just opens a new tab
            'special case for IE - in XP (maybe all IE copies), the new tab is opened, but does not get
            'focus.  This related KB article (early 2002) suggest that the issue is with a new tab being opened
            'in a window, and that IE should open a new window if no window is open.  This is backwards to my
            'way of thinking, so we'll live with choose to have a new tab opened, and not get focus.
            '   http://support.microsoft.com/kb/311347
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewExplorerWindow(ByVal URL As String)
        Try
            TopMost = True
            System.Diagnostics.Process.Start("iexplore.exe", FixURL(URL))
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    Private Sub NewFireFoxTab(ByVal URL As String)
        'new tab does not work if stated as firefox.exe
        'looks like .path name to the app needs to bestated
        Try
            TopMost = True
            System.Diagnostics.Process.Start(sFireFoxPath & "firefox.exe", "-new-tab " & FixURL(URL))
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewFireFoxWindow(ByVal URL As String)
        'new tab does not work if stated as firefox.exe
        'looks like .path name to the app needs to bestated
        Try
            TopMost = True
            System.Diagnostics.Process.Start(sFireFoxPath & "firefox.exe", "-new-window " & FixURL(URL))
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewOperaTab(ByVal URL As String)
        Try
            TopMost = True
            System.Diagnostics.Process.Start(sOperaPath & "opera.exe", FixURL(URL))
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewOperaWindow(ByVal URL As String)
        Try
            TopMost = True
            System.Diagnostics.Process.Start(sOperaPath & "opera.exe", "-newwindow " & FixURL(URL))
            tmrTopMostEnd.Enabled = True
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewFlockTab(ByVal URL As String)
        'Flock tab has NO DIFFERENCE FROM A WINDOW!
        Try
            TopMost = True
            ' As with strings above, an empty URL counts as Nothing and launches nothing.
            If URL <> Nothing Then
                System.Diagnostics.Process.Start(sFlockPath & "flock.exe", "-new-tab " & FixURL(URL))
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewFlockWindow(ByVal URL As String)
        'Flock tab has NO DIFFERENCE FROM A WINDOW!
        Try
            TopMost = True
            If URL <> Nothing Then
                System.Diagnostics.Process.Start(sFlockPath & "flock.exe", "-new-window " & FixURL(URL))
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewChromeTab(Optional ByVal URL As String = Nothing)
        Try
            TopMost = True
            If URL <> Nothing Then
                ' Chrome receives the link text as clicked, without FixURL.
                System.Diagnostics.Process.Start(sChromePath & "chrome.exe", URL)
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewChromeWindow(Optional ByVal URL As String = Nothing)
        Try
            TopMost = True
            If URL <> Nothing Then
                System.Diagnostics.Process.Start(sChromePath & "chrome.exe", URL)
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewUserTab(ByVal URL As String)
        Try
            TopMost = True
            If URL <> Nothing Then
                System.Diagnostics.Process.Start(sUserBrowser, sUserBrowserArgs & FixURL(URL))
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub NewUserWindow(ByVal URL As String)
        Try
            TopMost = True
            If URL <> Nothing Then
                System.Diagnostics.Process.Start(sUserBrowser, sUserBrowserArgs & FixURL(URL))
                tmrTopMostEnd.Enabled = True
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    Private Function FixURL(ByVal URL As String) As String
        Try
            If Len(Trim(URL)) = 0 Then
                Return URL
            ElseIf InStr(1, URL, "http", vbTextCompare) = 0 Then
                'no http at the stary of the URL, so add one.  This makes sure the browser
                'will load the selected page in the same window, rathe than launching a web
                'search
                Return "http://" & URL
            Else
                Return URL
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            Return Nothing
        End Try
    End Function

    Private Sub tmrTopMostEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrTopMostEnd.Tick
        'after the webbrowser is launched, give it a chance do draw, and shdon't have dramatic fade in effect,
        'than reset the form top most property
        Try
            ' The timer switches itself off first, so it fires once for each launch.
            tmrTopMostEnd.Enabled = False
            TopMost = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
#End Region

    Private Sub rtfScraps_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtfScraps.TextChanged
        'text has changed, so this page is dirty
        bPageDirty = True
    End Sub


    Public Sub TimeStamp(Optional ByVal URL As String = Nothing)
        ' Clipboardless time stamp

        Try
            With rtfScraps
                .SelectionFont = StdFont
                .SelectionColor = StdColor
                .SelectionAlignment = HorizontalAlignment.Left
                If URL = Nothing Then
                    Clipboard.SetText(vbCrLf & Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString & vbCrLf & vbCrLf)
                Else
                    Clipboard.SetText(vbCrLf & Date.Now.ToShortDateString & " " & Date.Now.ToShortTimeString & " [From: " & URL & "]" & vbCrLf & vbCrLf)
                End If
                .Paste()
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub AddLine(Optional ByVal Line As String = Nothing)
        'might o might not work.  Not used and not ready to test (unitl one was)
        Try
            With rtfScraps
                Clipboard.SetText(Line & vbCrLf)
                .Paste()
            End With
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub


    Public Sub AddScrap()
        Try
            ' No dirty flag is set here; the paste marks the page through TextChanged.
            rtfScraps.Paste()
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub OpenScrapBook(ByVal BookPath As String)
        Try
            ' While this is True, page selections below do not save the current page. CurrentBook
            ' already names the new book by then, so a save would write the previous page's text
            ' into a file of the new book.
            bSettingCBO = True
            cboPages.Items.Clear()


            ' CurrentBook must be set before AddNewPage, because that routine builds its file path
            ' and next page number from CurrentBook.
            CurrentBook = BookPath

            'get the Pages Collection and add to combo Then Then pick top page

            CurrentTOC = GetTOC(BookPath)
            ' A book folder with no TOC entries gets an empty first page, and the TOC is saved at
            ' once.
            If CurrentTOC.Count = 0 Then
                AddNewPage(, , True)                            'a new page will break the new book
                SaveTOC(CurrentTOC, BookPath)
            End If

            ShowTOC(CurrentTOC)

            'some really bad ontext got screwed up if we tried the index chnage logic before
            'the control was realy stablized.  Therefore we don't call that logic while we are loading pages

            'for now, pick the first page and display it
            If cboPages.Items.Count > 0 Then
                cboPages.SelectedIndex = 0
            End If
            bSettingCBO = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            bSettingCBO = False
        End Try
    End Sub
    Public Sub SetCurrentBook(ByVal BookPath As String)
        Dim BookName As String
        Try
            ' ShowBooks fills the combo with folder names as strings. Selecting a match fires
            ' cboBooks_SelectedIndexChanged; a name with no match changes nothing.
            For Each BookName In cboBooks.Items
                If BookName = BookPath Then
                    cboBooks.SelectedItem = BookName
                    Exit For
                End If
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub SetCurrentPage(ByVal PageFile As String)
        Dim pg As Classes.PageEntry

        Try
            bSettingCBO = True
            If cboPages.Items.Count > 0 Then
                ' Resetting to -1 first makes the handler reload the file even when the same page
                ' is chosen again. With SelectedItem at Nothing, that first handler call does
                ' nothing. If no entry has a matching File, the page stays unselected and
                ' rtfScraps and CurrentPage keep their old values.
                cboPages.SelectedIndex = -1
                For Each pg In cboPages.Items
                    If pg.File = PageFile Then
                        CurrentPage = PageFile
                        cboPages.SelectedItem = pg
                        Exit For
                    End If
                Next
            End If
            bSettingCBO = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
            bSettingCBO = False
        End Try
    End Sub

    Private Sub MakeScrapBook(ByVal BookPath As String)
        Dim rtfPage As New RichTextBox
        Try
            ' If the folder already exists, MkDir throws and neither the page nor the TOC is
            ' written.
            MkDir(sScrapPath & BookPath)
            ' The first page file is written empty, from a box of its own, so the page on view
            ' stays as it is. Its name, pg000001, is the one tsmNew_Click selects afterwards.
            rtfPage.SaveFile(sScrapPath & BookPath & "\" & "pg000001" & ".rtf")
            MakeTOC(BookPath)
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Public Sub RemoveScrapBook(ByVal BookPath As String)
        'deletes the book's folder with all its pages; if it was the open book, the first book left is opened
        Dim ThisPage As String = CurrentPage
        Try
            'nothing is to be saved into the deleted book
            If BookPath = CurrentBook Then bPageDirty = False
            System.IO.Directory.Delete(sScrapPath & BookPath, True)

            ShowBooks()
            If BookPath = CurrentBook Then
                SetCurrentBook(CStr(cboBooks.Items(0)))
            Else
                'ShowBooks left no book selected, so the open book and page are selected again
                SetCurrentBook(CurrentBook)
                SetCurrentPage(ThisPage)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    Public Sub SaveCurrentPage(ByVal Caller As String)
        Try
            ' If SaveFile throws, the flag stays True and the next call tries again. Otherwise the
            ' flag is cleared whether or not anything was written.
            If bPageDirty = True Then
                rtfScraps.SaveFile(sScrapPath & CurrentBook & "\" & CurrentPage & ".rtf")
            End If
            bPageDirty = False
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub AddNewPage(Optional ByVal BeforePage As String = Nothing, Optional ByVal Title As String = Nothing, _
                           Optional ByVal GotoPage As Boolean = True)
        Dim NewPage As String
        Dim pg As Classes.PageEntry
        Try
            'get a unique title if needed
            NewPage = "pg" & NextPageNum(CurrentBook)

            If Title = Nothing Then Title = NewPage

            ' The visible box is cleared to write an empty page file, so any unsaved text on it is
            ' lost. Both menu callers save the current page first.
            rtfScraps.Clear()
            rtfScraps.SaveFile(sScrapPath & CurrentBook & "\" & NewPage & ".rtf")

            If BeforePage = Nothing Then
                CurrentTOC.Add(New Classes.PageEntry(Title, NewPage, CShort(CurrentTOC.Count + 1)), NewPage)
            Else

                'bump the page number
                pg = CurrentTOC(BeforePage)
                ' Collection.Add with a before key puts the new entry ahead of BeforePage and
                ' gives it that page's number. RenumberPages then moves BeforePage and every later
                ' page up by one. Example: inserting before page 3 gives the new page 3, the old 3
                ' becomes 4, and so on.
                CurrentTOC.Add(New Classes.PageEntry(Title, NewPage, CShort(pg.PageNumber)), NewPage, BeforePage)

                'adjust the rest of the TOCs page numbers
                RenumberPages(CurrentTOC, 1, BeforePage)

                'After bumping the page number up 1 for the insert, rename all pages in the TOC that match the
                '"unrenamed" pg000###.  If there has been renaming applied to a page, it won't match, otherwise the name may
                'well not match the page number.  Making the name match the page number, makes life easier.
                RenameNumberedPages(CurrentTOC, 1)

            End If

            SaveTOC(CurrentTOC, CurrentBook)

            ShowTOC(CurrentTOC)

            'show the new page
            If GotoPage Then
                SetCurrentPage(NewPage)
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Sub RemoveCurrentPage()
        'this code removes the current page from the book, effecting the page number
        'of all pages after the one being deleted.
        Dim Pg As Classes.PageEntry
        Dim DeleteIndex As Short = CShort(cboPages.SelectedIndex)
        Dim CurKey As String
        Try
            ' This is cleared before anything else so that no later SaveCurrentPage rewrites the
            ' file that is deleted below. CurrentPage still names that file until another page is
            ' selected.
            bPageDirty = False

            Pg = CType(CurrentTOC(CurrentPage), Classes.PageEntry)

            'delete the file
            Kill(sScrapPath & CurrentBook & "\" & CurrentPage & ".rtf")

            'remove the page from the TOC
            CurrentTOC.Remove(CurrentPage)

            'reinume the rest of the pages
            If Pg.PageNumber <= CurrentTOC.Count Then
                ' After the Remove, the entry now at position Pg.PageNumber is the one that
                ' followed the deleted page, and the shift starts from it. This relies on
                ' PageNumber matching the position. Example: removing page 2 of 5 moves the old
                ' pages 3, 4 and 5 to numbers 2, 3 and 4. Deleting the last page skips this step.
                CurKey = CStr(CurrentTOC(Pg.PageNumber).File)
                RenumberPages(CurrentTOC, -1, CurKey)

                'if whole book was named pgxxxx, need to do that here
                RenameNumberedPages(CurrentTOC, 1)
            End If

            'save the changed TOC
            SaveTOC(CurrentTOC, CurrentBook)

            bSettingCBO = True
            'reshow the TOC
            ShowTOC(CurrentTOC)

            'reset the current page
            If DeleteIndex >= cboPages.Items.Count Then DeleteIndex -= 1S
            bSettingCBO = False

            ' bSettingCBO is off again, so the handler runs in full and loads the page. Its save
            ' writes nothing because bPageDirty is False.
            cboPages.SelectedIndex = DeleteIndex

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Entries before StartPage keep their numbers, and the shift applies in collection order from
    ''' StartPage to the end. If no entry has File equal to StartPage, nothing changes.
    ''' </summary>
    Public Sub RenumberPages(ByRef TOC As Collection, ByVal Shift As Short, ByVal StartPage As String, Optional ByVal EndIndex As Short = -1)
        '--shifts the page number of every page from StartPage to the end of the book

        Dim Pg As Classes.PageEntry
        Dim StartPageFound As Boolean = False



        Try
            'find start of pages in need of renaming/renumber
            For Each Pg In TOC
                If Pg.File = StartPage Then StartPageFound = True
                If StartPageFound Then
                    'adjust the others page numbers
                    Pg.PageNumber += Shift
                End If
            Next

        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' StartPage is a position in TOC, not a file key. The loop assumes each entry's PageNumber
    ''' equals its position. Only titles of exactly 8 characters that start with "pg" and end in 6
    ''' digits are touched.
    ''' </summary>
    Public Sub RenameNumberedPages(ByRef TOC As Collection, ByVal StartPage As Short)
        '--renames pages that still carry the short form page name so the name matches the page number

        Dim Pg As Classes.PageEntry
        Dim strNumber As String
        Dim StartIndex As Short
        Dim holdPage As Short


        Try
            'find start of pages in need of renaming/renumber
            Pg = CType(TOC(StartPage), Classes.PageEntry)
            StartIndex = CShort(Pg.PageNumber)

            'find start of pages in need of renaming/renumber
            For holdPage = StartIndex To CShort(TOC.Count)
                Pg = CType(TOC(holdPage), Classes.PageEntry)
                With Pg
                    'rename past pages if they are short form page named
                    If Len(.Title) = 8 AndAlso Strings.Left(.Title, 2) = "pg" Then
                        'if the "title" is the short form page name (pgxxxxxx) change the "title" to match the page number
                        strNumber = Strings.Right(.Title, 6)
                        If IsNumeric(strNumber) Then
                            ' Example: position 3 gives "pg000003".
                            .Title = "pg" & Format(holdPage, "00000#")
                        End If
                    End If

                End With
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

#Region " TOC accessor functions "
    ''' <summary>
    ''' Every subfolder of sScrapPath is listed as a book, named after the folder.
    ''' </summary>
    Public Sub ShowBooks()
        Dim di As System.IO.DirectoryInfo
        Dim dis() As System.IO.DirectoryInfo
        Dim dirInfo As System.IO.DirectoryInfo

        Try
            cboBooks.Items.Clear()

            dirInfo = New System.IO.DirectoryInfo(sScrapPath)
            dis = dirInfo.GetDirectories()
            For Each di In dis
                cboBooks.Items.Add(di.Name)
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub
    ''' <summary>
    ''' Items are taken from CurrentTOC. Every caller in this form passes CurrentTOC.
    ''' </summary>
    Private Sub ShowTOC(ByVal TOC As Collection)
        Dim pg As Classes.PageEntry

        Try
            cboPages.Items.Clear()
            For Each pg In CurrentTOC
                cboPages.Items.Add(pg)
            Next
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
    End Sub

    Private Function NextPageNum(ByVal BookPath As String) As String
        'returns next page number as string with 0 padding
        ' so you don't end up with pg1, pg10, etc.  sort is the pits
        Dim Page As Short
        Try
            ' Page is a Short, so a number past 32767 overflows into the error path and Nothing is
            ' returned.
            Page = CShort(HighPageNum(BookPath) + 1)
            If Page <> -1 Then
                Return Format(Page, "00000#")      'get up to page 999,999 books
            End If
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return Nothing
    End Function

    Private Function HighPageNum(ByVal BookPath As String) As Short
        'returns the highest page number used by the page files of the book
        'or -1 if the book's folder could not be read
        Dim Page As Short = 0
        Dim f As System.IO.FileInfo
        Dim fs() As System.IO.FileInfo
        Dim strFile As String
        Dim dirInfo As System.IO.DirectoryInfo

        Try
            dirInfo = New System.IO.DirectoryInfo(sScrapPath & BookPath)
            fs = dirInfo.GetFiles("*.rtf")
            For Each f In fs
                strFile = FileNameOnly(f.Name, FileNameExt.EXT_DROP)
                ' Only 8-character file names whose last 6 characters are numeric are counted.
                ' Example: pg000042.rtf counts as 42, while notes.rtf is ignored.
                If Len(strFile) = 8 Then
                    strFile = Strings.Right(strFile, 6)
                    If IsNumeric(strFile) Then
                        If Val(strFile) > Page Then Page = CShort(Val(strFile))
                    End If
                End If
            Next
            Return Page
        Catch ex As Exception
            LogError(ex, Nothing, Nothing)
        End Try
        Return -1
    End Function

#End Region

#Region " Print page "
    ''' <summary>
    ''' Errors here are shown to the user in a message box instead of being logged.
    ''' </summary>
    Private Sub PrintDoc(ByVal Text As String)
        ' Assign PrintText.  This string will be printed by
        ' the PrintPage event handler.
        Try
            PrintText = Text
            PrintSource = Text
            ' A print controller left by an earlier preview would draw the pages there (Mono)
            pdPrint.PrintController = New PrintControllerWithStatusDialog(New System.Drawing.Printing.StandardPrintController)

            dlgPrint.Document = pdPrint
            If dlgPrint.ShowDialog() = DialogResult.OK Then
                pdPrint.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub PrintPreviewDoc(ByVal Text As String)
        ' Assign PrintText.  This string will be printed by
        ' the PrintPage event handler.
        PrintText = Text
        PrintSource = Text
        ' A print controller left by an earlier print would send the preview to the printer (Mono)
        pdPrint.PrintController = New System.Drawing.Printing.PreviewPrintController
        dlgPrintPreview.Document = pdPrint
        dlgPrintPreview.Height = 800
        dlgPrintPreview.Width = 800
        dlgPrintPreview.ShowDialog()
    End Sub

    ' Restore the full text at the start of each print job
    Private Sub pdPrint_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles pdPrint.BeginPrint
        If PrintSource IsNot Nothing Then PrintText = PrintSource
    End Sub

    ''' <summary>
    ''' Each call draws as much of PrintText as fits and then cuts that part off. PrintText is
    ''' therefore used up as pages are drawn, and it is set again at the start of each run.
    ''' </summary>
    Private Sub pdPrintPage(ByVal sender As Object, _
                            ByVal e As System.Drawing.Printing.PrintPageEventArgs) _
                            Handles pdPrint.PrintPage
        ' Use a StringFormat object to specify text format when drawing.
        Dim StrFormat As New StringFormat()

        ' Declare variables that specify the number of characters
        ' and lines that will fit in the page.
        Dim chars, lines As Integer
        Dim layoutArea As New RectangleF(e.MarginBounds.Left, _
           e.MarginBounds.Top, _
           e.MarginBounds.Width, _
           e.MarginBounds.Height)
        ' The measuring height is one PrintFont line shorter than the margins. The character count
        ' therefore leaves room so the last drawn line is not cut off inside layoutArea.
        Dim layoutSizeSupply As New SizeF(e.MarginBounds.Width, _
          e.MarginBounds.Height - PrintFont.GetHeight(e.Graphics))
        Dim PrintString As String

        ' Tell the word wrap feature to only break at words.
        StrFormat.Trimming = StringTrimming.Word

        ' Figure out how many characters and lines will fit in the page.
        e.Graphics.MeasureString(PrintText, PrintFont, _
           layoutSizeSupply, StrFormat, _
           chars, lines)

        ' Stringize the text to print on this page.
        PrintString = PrintText.Substring(0, chars)

        ' Print the string.
        e.Graphics.DrawString(PrintString, PrintFont, _
           Brushes.Black, layoutArea, StrFormat)

        ' Adjust the start index of next page.
        If chars < PrintText.Length Then
            ' Example: with 5000 characters of which 1800 fit, this page draws 1800, 3200 remain
            ' for the next call, and HasMorePages is True. An empty PrintText gives a single blank
            ' page.
            PrintText = PrintText.Substring(chars)
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If

    End Sub

#End Region

End Class
