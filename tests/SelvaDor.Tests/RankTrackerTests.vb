Public Class RankTrackerTests

    ' A rank report as SelvaDor's Export Ranks writes it; a provider given Nothing was not found.
    Private Function WriteReport(ByVal Folder As String, ByVal Name As String, ByVal TheDate As String, ByVal Ranks As Dictionary(Of String, String)) As String
        Dim sFile As String = Path.Combine(Folder, Name)
        Dim sXml As String = "<?xml version=""1.0"" standalone=""yes""?>" & vbCrLf & "<SiteRankings>"
        ' A Nothing date leaves out the Date element entirely, which is what the refusal test
        ' needs.
        If TheDate IsNot Nothing Then sXml &= "<Date>" & TheDate & "</Date>"
        sXml &= "<Time>10:00:00</Time><Search>widgets</Search><Target>blue widgets</Target><URL>www.one.example</URL>"
        For Each kv As KeyValuePair(Of String, String) In Ranks
            sXml &= "<SiteRank><Provider>" & kv.Key & "</Provider>"
            ' A Nothing rank still writes the SiteRank with its Provider, just with no Rank
            ' inside.
            If kv.Value IsNot Nothing Then sXml &= "<Rank>" & kv.Value & "</Rank>"
            sXml &= "</SiteRank>"
        Next
        File.WriteAllText(sFile, sXml & "</SiteRankings>")
        Return sFile
    End Function

    Private Function Ranks(ByVal ParamArray Pairs() As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        ' Arguments pair up two at a time, so ("Google", "3", "Yahoo", Nothing) gives Google → "3"
        ' and Yahoo → Nothing; a repeated provider keeps its last rank.
        For i As Integer = 0 To Pairs.Length - 1 Step 2
            d(Pairs(i)) = Pairs(i + 1)
        Next
        Return d
    End Function

    <Fact>
    Public Sub AddRanksCommandFilesReportsAndKeepsProvidersAcrossRestarts()
        Dim sFolder As String = NewFolder("ranktracker")
        Dim sExe As String = CopyProgram(GetType(RankTracker.frmRankTracker), sFolder)
        ' The first report ranks only Google, so Yahoo's column holds no value when the file is saved.
        Assert.Equal(0, RunProgram(sExe, "ADDRANKS """ & WriteReport(sFolder, "r1.xml", "12/01/2026", Ranks("Google", "3", "Yahoo", Nothing)) & """"))
        Assert.Equal(0, RunProgram(sExe, "ADDRANKS """ & WriteReport(sFolder, "r2.xml", "12/02/2026", Ranks("Google", "2", "Yahoo", "5")) & """"))

        Dim ds As New DataSet
        ds.ReadXml(Path.Combine(sFolder, "RankData.xml"))
        Dim tbl As DataTable = ds.Tables("www.one.example")
        Assert.Equal(2, tbl.Rows.Count)
        Assert.Equal("3", tbl.Rows(0)("Google"))
        Assert.Equal(DBNull.Value, tbl.Rows(0)("Yahoo"))
        Assert.Equal("5", tbl.Rows(1)("Yahoo"))
        Assert.Equal("blue widgets", tbl.Rows(1)("Target"))
    End Sub

    <Fact>
    Public Sub ReportIsFiledOnceAndOneWithoutDateIsRefused()
        Dim sFolder As String = NewFolder("ranktracker")
        RankTracker.Common.RankData = New DataSet("RankData")
        Dim sReport As String = WriteReport(sFolder, "r1.xml", "12/01/2026", Ranks("Google", "3"))
        RankTracker.Data.AddURLRankData(sReport)
        ' Filing the same report twice must still leave a single row.
        RankTracker.Data.AddURLRankData(sReport)
        Assert.Equal(1, RankTracker.Common.RankData.Tables("www.one.example").Rows.Count)

        RankTracker.Common.RankData = New DataSet("RankData")
        ' With a fresh DataSet, a table count of zero shows the dateless report created no site
        ' table.
        Assert.False(RankTracker.Data.AddURLRankData(WriteReport(sFolder, "r2.xml", Nothing, Ranks("Google", "3"))))
        Assert.Equal(0, RankTracker.Common.RankData.Tables.Count)
    End Sub

    <Fact>
    Public Sub PlotPutsAStarInTheRankRowUnderEachDate()
        Dim sFolder As String = NewFolder("ranktracker")
        RankTracker.Common.RankData = New DataSet("RankData")
        RankTracker.Data.AddURLRankData(WriteReport(sFolder, "r1.xml", "12/01/2026", Ranks("Google", "3")))
        RankTracker.Data.AddURLRankData(WriteReport(sFolder, "r2.xml", "12/02/2026", Ranks("Google", Nothing)))
        RankTracker.Data.AddURLRankData(WriteReport(sFolder, "r3.xml", "12/03/2026", Ranks("Google", "1")))

        Using frm As New RankTracker.frmRankTracker
            ' The arguments are the site, the target and the provider whose ranks are plotted.
            GetType(RankTracker.frmRankTracker).GetMethod("PlotRanks", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {"www.one.example", "blue widgets", "Google"})
            Dim Lines() As String = Split(frm.txtPlot.Text, vbCrLf)
            Assert.StartsWith("Rank trends for www.one.example", Lines(0))
            Dim sHeader As String = Lines(1)
            Assert.Equal("       12/01   12/02   12/03", sHeader)
            ' Rows run from the best rank (1) to the worst (3); the star sits on the third character of the date label.
            Assert.Equal("  1" & Space(sHeader.IndexOf("12/03") - 1) & "*" & Space(2), Lines(2))
            ' Rank 2 has no star because the 12/02 report had no Google rank; the row is padded to
            ' the header's 28 characters.
            Assert.Equal("  2" & Space(sHeader.Length - 3), Lines(3))
            ' The rank 3 row holds exactly one star, two characters into the 12/01 label, at index
            ' 9.
            Assert.Equal("*"c, Lines(4)(sHeader.IndexOf("12/01") + 2))
            Assert.Equal(1, Lines(4).Count(Function(c) c = "*"c))
        End Using
    End Sub

End Class
