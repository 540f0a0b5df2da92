''' <summary>
''' The ScrapBook's rules, through frmScrapBook's own routines on books in a folder of their own
''' (the code joins its paths with "\": run under MONO_IOMAP=all, as .ci/run does).
''' </summary>
Public Class ScrapBookTests

    Private Const AllFlags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

    ' A new ScrapBook window over an empty Books folder holding the books named.
    Private Function NewScrapBook(ByVal ParamArray Books() As String) As SelvaDor.frmScrapBook
        SelvaDor.Globals.sScrapPath = NewFolder("scrapbook") & "\"
        For Each sBook As String In Books
            MkDir(SelvaDor.Globals.sScrapPath & sBook)
        Next
        Dim frm As New SelvaDor.frmScrapBook
        frm.ShowBooks()
        Return frm
    End Function

    Private Function Member(ByVal Owner As Object, ByVal Name As String) As Object
        Return Owner.GetType().GetProperty(Name, AllFlags).GetValue(Owner, Nothing)
    End Function

    Private Sub Run(ByVal Owner As Object, ByVal Name As String, ByVal ParamArray Args() As Object)
        Owner.GetType().GetMethod(Name, AllFlags).Invoke(Owner, Args)
    End Sub

    Private Function Scraps(ByVal frm As SelvaDor.frmScrapBook) As RichTextBox
        Return CType(Member(frm, "rtfScraps"), RichTextBox)
    End Function

    ' The menu's Add Page, then the new page's text.
    Private Sub AddPage(ByVal frm As SelvaDor.frmScrapBook, ByVal Text As String)
        Run(frm, "tsmAddPage_Click", Nothing, EventArgs.Empty)
        Scraps(frm).Text = Text
    End Sub

    ' Each page as file:title:number, in TOC order.
    Private Function Pages(ByVal TOC As Collection) As String
        Dim sPages As String = ""
        For Each pg As Object In TOC
            sPages &= pg.File & ":" & pg.Title & ":" & pg.PageNumber & " "
        Next
        Return Trim(sPages)
    End Function

    <Fact>
    Public Sub TocIsMadeFromThePageFilesAndReadBackAsSaved()
        NewScrapBook("Trip")
        Dim sBook As String = SelvaDor.Globals.sScrapPath & "Trip\"
        File.WriteAllText(sBook & "pg000001.rtf", "{\rtf1 one}")
        File.WriteAllText(sBook & "pg000002.rtf", "{\rtf1 two}")

        ' With no TOC.TXT, one is made with each page titled by its file (in the folder's order).
        Dim TOC As Collection = SelvaDor.Globals.GetTOC("Trip")
        Assert.Equal(2, TOC.Count)
        For Each pg As Object In TOC
            Assert.Equal(pg.File, pg.Title)
        Next

        TOC(2).Title = "Rivers"
        SelvaDor.Globals.SaveTOC(TOC, "Trip")
        Assert.Equal(Pages(TOC), Pages(SelvaDor.Globals.GetTOC("Trip")))
        ' A page whose file is gone is left out of the TOC read back.
        File.Delete(sBook & TOC(1).File & ".rtf")
        TOC = SelvaDor.Globals.GetTOC("Trip")
        Assert.Equal(1, TOC.Count)
        Assert.Equal("Rivers", TOC(1).Title)
    End Sub

    <Fact>
    Public Sub PagesAddedInsertedAndRemovedKeepTheirNumbersInStep()
        Dim frm As SelvaDor.frmScrapBook = NewScrapBook("Notes")
        ' Opening an empty book gives it its first page.
        frm.OpenScrapBook("Notes")
        AddPage(frm, "second")
        ' Insert Page goes before the page on view, pg000002: the new file takes its place as page 2.
        Run(frm, "tsmInsertPage_Click", Nothing, EventArgs.Empty)
        Assert.Equal("pg000003", SelvaDor.Globals.CurrentPage)
        Assert.Equal("pg000001:pg000001:1 pg000003:pg000002:2 pg000002:pg000003:3", Pages(SelvaDor.Globals.CurrentTOC))
        Assert.Equal(Pages(SelvaDor.Globals.CurrentTOC), Pages(SelvaDor.Globals.GetTOC("Notes")))

        Run(frm, "RemoveCurrentPage")
        Assert.False(File.Exists(SelvaDor.Globals.sScrapPath & "Notes\pg000003.rtf"))
        Assert.Equal("pg000001:pg000001:1 pg000002:pg000002:2", Pages(SelvaDor.Globals.GetTOC("Notes")))
        Assert.Equal("second", Scraps(frm).Text.TrimEnd())
    End Sub

    <Fact>
    Public Sub BookWideFindTakesAMatchAtTheStartOfAPage()
        Dim frm As SelvaDor.frmScrapBook = NewScrapBook("Trip")
        frm.OpenScrapBook("Trip")
        Scraps(frm).Text = "Orchids grow on trees."
        AddPage(frm, "jaguar tracks by the river")
        AddPage(frm, "a jaguar den")
        frm.SaveCurrentPage("test")
        frm.SetCurrentPage("pg000001")

        ' The Find window's "In" choice: 1 = Current Book.
        Dim tMy As Type = GetType(SelvaDor.frmScrapBook).Assembly.GetType("SelvaDor.My.MyProject")
        Dim oForms As Object = tMy.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing, Nothing)
        Dim frmFind As SelvaDor.frmFind = CType(Member(oForms, "frmFind"), SelvaDor.frmFind)
        frmFind.SetSearchChoices(2)
        CType(Member(frmFind, "cboWhere"), ComboBox).SelectedIndex = 1

        Assert.Equal(0, frm.Find("jaguar"))
        Assert.Equal("pg000002", SelvaDor.Globals.CurrentPage)
        Assert.Equal("jaguar", Scraps(frm).SelectedText)
        ' Find First again stays on the page where the match is at position 0.
        Assert.Equal(0, frm.Find("jaguar"))
        Assert.Equal("pg000002", SelvaDor.Globals.CurrentPage)
        ' Find Next goes on past the selection to the next page, keeping the page's edit.
        Scraps(frm).AppendText(" and a stream")
        Assert.Equal(2, frm.Find("jaguar", Scraps(frm).SelectionStart + Scraps(frm).SelectionLength + 1))
        Assert.Equal("pg000003", SelvaDor.Globals.CurrentPage)
        Assert.Equal(-1, frm.Find("jaguar", Scraps(frm).SelectionStart + Scraps(frm).SelectionLength + 1))
        frm.SetCurrentPage("pg000002")
        Assert.EndsWith("and a stream", Scraps(frm).Text.TrimEnd())
    End Sub

    <Fact>
    Public Sub FormattingAloneIsSavedWithThePage()
        Dim frm As SelvaDor.frmScrapBook = NewScrapBook("Styles")
        frm.OpenScrapBook("Styles")
        Scraps(frm).Text = "A centred title"
        frm.SaveCurrentPage("test")
        Dim sPage As String = SelvaDor.Globals.sScrapPath & "Styles\pg000001.rtf"
        File.Delete(sPage)

        ' Format › Alignment › Center on the whole page, then the book is saved: the page is written.
        Scraps(frm).SelectAll()
        Run(frm, "AlignClick", Member(frm, "tsmAlignCenter"), EventArgs.Empty)
        frm.SaveCurrentPage("test")
        Assert.True(File.Exists(sPage))
    End Sub

    <Fact>
    Public Sub ReplaceTypesOverEveryMatchOnThePageAndThePageIsSaved()
        Dim frm As SelvaDor.frmScrapBook = NewScrapBook("Pets")
        frm.OpenScrapBook("Pets")
        Scraps(frm).Text = "A cat sat; a Cat ran."
        frm.SaveCurrentPage("test")

        Assert.Equal(0, frm.ReplaceAll("CAT", "dog", True))
        ' The search goes on after each new text, so "cats" is not matched again.
        Assert.Equal(2, frm.ReplaceAll("cat", "cats"))
        Assert.Equal("A cats sat; a cats ran.", Scraps(frm).Text)

        frm.SaveCurrentPage("test")
        frm.SetCurrentPage("pg000001")
        Assert.Equal("A cats sat; a cats ran.", Scraps(frm).Text.TrimEnd())
    End Sub

    <Fact>
    Public Sub APageOpenedWhileTheWindowIsHiddenShowsItsOwnFontsAndColours()
        Dim frm As SelvaDor.frmScrapBook = NewScrapBook("Trip")
        File.WriteAllText(SelvaDor.Globals.sScrapPath & "Trip\pg000001.rtf",
            "{\rtf1{\fonttbl{\f0 Arial;}}{\colortbl ;\red255\green0\blue0;}\f0\fs16 Alpha \fs24\b \cf1 bravo\cf0\b0\fs16  charlie\par}")
        ' As at the start: the last book's page is opened before the window is first shown.
        frm.OpenScrapBook("Trip")
        frm.Show()
        Try
            Scraps(frm).Select(6, 5)
            Assert.True(Scraps(frm).SelectionFont.Bold)
            Assert.Equal(12, CInt(Scraps(frm).SelectionFont.Size))
            Assert.Equal(Drawing.Color.Red.ToArgb(), Scraps(frm).SelectionColor.ToArgb())
        Finally
            frm.Hide()
        End Try
    End Sub

End Class
