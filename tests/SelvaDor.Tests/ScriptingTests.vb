<Collection("Web servers")>
Public Class ScriptingTests

    ''' <summary>
    ''' Makes CurrentSearchEntry a meta search of Target with each provider's result URLs in the
    ''' order found, added as MetaDocumentCompleted adds them (the first at 10000, then one less
    ''' for each link added).
    ''' </summary>
    Private Sub NewSearch(ByVal Target As String, ByVal ParamArray ProviderURLs()() As String)
        Globals.CurrentSearchEntry.Init(True, "Quick Search", Target)
        Data.MakeDataViews(Globals.CurrentSearchEntry.MetaResults)
        For Each sEntry() As String In ProviderURLs
            Dim prvFound As New Provider(sEntry(0), "1", True, False, Nothing)
            Dim iCount As Short = 0
            For i As Integer = 1 To sEntry.Length - 1
                If Data.AddLink(Globals.CurrentSearchEntry.MetaResults, prvFound, "Page " & sEntry(i), "About " & sEntry(i), sEntry(i), CShort(10000 - iCount)) Then iCount += 1S
            Next
        Next
    End Sub

    <Fact>
    Public Sub RankSearchFindsEachProvidersPlacesOfASite()
        NewSearch("python", {"Yahoo", "python.org"}, {"Ask", "www.other.org"},
                            {"Google", "www.other.org", "docs.python.org", "www.python.org/about", "www.python.org"})

        ' The URL as a user types it: scheme, "www." and a trailing slash do not count; another host
        ' of the same domain does not either; the providers that found it come sorted by name.
        Dim colRanks As Collection = Globals.FindRanks(Globals.CurrentSearchEntry, "http://www.python.org/")

        Assert.Equal({"Google", "Yahoo"}, colRanks.Cast(Of ProviderUrlRank)().Select(Function(r) r.Provider).ToArray())
        Assert.Equal({3S}, CType(colRanks("Google"), ProviderUrlRank).Ranks.Cast(Of Short)().ToArray())
        Assert.Equal({1S}, CType(colRanks("Yahoo"), ProviderUrlRank).Ranks.Cast(Of Short)().ToArray())
    End Sub

    <Fact>
    Public Sub ScriptLinesKeepTheirRulesForCommentsLoopValuesFileNumbersAndVariables()
        Dim sFolder As String = NewFolder("script")
        Dim sDir As String = sFolder & "/"
        Globals.sAppPath = sDir
        Globals.sSearchesPath = sDir
        Globals.ResultLimitProvider = 10
        ' Two saved searches, as Save Search writes them.
        NewSearch("python programming", {"Google", "www.python.org", "www.other.org"})
        Data.SaveSearchCacheEntry(Nothing, sDir & "saved1.xml")
        NewSearch("chess club", {"Google", "www.chessclub.org"})
        Data.SaveSearchCacheEntry(Nothing, sDir & "saved2.xml")
        NewSearch("left over", {"Google", "www.leftover.org"})

        Scripting.StartScript(String.Join(vbCrLf, {
            "' a comment line",
            "Log " & sDir & "script.log",
            "LogWrite kept ' dropped",
            "Loop saved1;saved2",
            "Open",
            "Export Results NoHeader CSV All " & sDir & "results#.csv",
            "Rank www.python.org",
            "ExportRank All Header XML " & sDir & "ranks#.xml",
            "EndLoop",
            "ExecWait /bin/cp $exportrank " & sDir & "lastrank.xml",
            "ExecWait ""/bin/sh"" -c ""echo $Target/$limit/$RankURL/$TargetEsc > " & sDir & "vars.txt"""}), "rules.scr")

        Assert.False(Scripting.bScriptRunning)
        Dim sLog As String = File.ReadAllText(sDir & "script.log")
        Assert.Contains("kept", sLog)
        Assert.DoesNotContain("dropped", sLog)
        Assert.DoesNotContain("a comment line", sLog)
        ' Each loop value opened its own search, whose results and ranks went to the files numbered by it.
        Assert.Contains("www.python.org", File.ReadAllText(sDir & "results1.csv"))
        Assert.Equal("""Page www.chessclub.org"",""About www.chessclub.org"",""www.chessclub.org""", File.ReadAllText(sDir & "results2.csv").Trim())
        Dim xdRanks As New Xml.XmlDocument
        xdRanks.Load(sDir & "ranks1.xml")
        Assert.Equal("Google", xdRanks.SelectSingleNode("/SiteRankings/SiteRank/Provider").InnerText)
        Assert.Equal("1", xdRanks.SelectSingleNode("/SiteRankings/SiteRank/Rank").InnerText)
        xdRanks.Load(sDir & "ranks2.xml")
        Assert.Equal("chess club", xdRanks.SelectSingleNode("/SiteRankings/Target").InnerText)
        Assert.Null(xdRanks.SelectSingleNode("/SiteRankings/SiteRank"))
        ' The $ variables, in any case: the last rank file, the target (escaped too), the limit, the ranked URL.
        Assert.Equal(File.ReadAllText(sDir & "ranks2.xml"), File.ReadAllText(sDir & "lastrank.xml"))
        Assert.Equal("chess club/10/www.python.org/chess%20club", File.ReadAllText(sDir & "vars.txt").Trim())
    End Sub

    <Fact>
    Public Sub ScriptLogTellsTheMonitorOfASecondLogAndHoldsEachLineAsItIsWritten()
        Dim sDir As String = NewFolder("scriptlog") & "/"
        Globals.sAppPath = sDir
        ' Its timers set up as at start, so the pause ends.
        Scripting.InitScripting()
        Scripting.StartScript(String.Join(vbCrLf, {"Log " & sDir & "first.log", "Log " & sDir & "second.log", "LogWrite kept", "Pause 2", "LogWrite resumed"}), "log.scr")

        ' Paused: what was logged is in the file already, as it must be when Stop ends the program.
        Assert.True(Scripting.bScriptRunning)
        Using srLog As New StreamReader(New FileStream(sDir & "first.log", FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Assert.Contains("kept", srLog.ReadToEnd())
        End Using
        Assert.Contains("Log File is already opened.", Global.SelvaDor.My.MyProject.Forms.frmScriptMonitor.txtScript.Text)
        Assert.False(File.Exists(sDir & "second.log"))

        Dim sw As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do While Scripting.bScriptRunning AndAlso sw.ElapsedMilliseconds < 30000
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Assert.False(Scripting.bScriptRunning)
    End Sub

    ' A search that cannot start, its group naming a site SelvaDor does not know, is logged and
    ' the script goes on.
    <Fact>
    Public Sub AScriptSearchThatCannotStartGoesOnToTheNextStep()
        Dim sDir As String = NewFolder("scriptstall") & "/"
        Globals.sAppPath = sDir
        Dim pgGone As New ProviderGroup("Gone Engines")
        pgGone.Providers.Add(New ProviderGroupEntry("Nowhere"), "Nowhere")
        Globals.MyProviderGroups.Add(pgGone, pgGone.Name)
        Try
            Scripting.StartScript(String.Join(vbCrLf, {"Log " & sDir & "stall.log", "Group Gone Engines", "Search guide", "LogWrite after"}), "stall.scr")
        Finally
            Globals.MyProviderGroups.Remove(pgGone.Name)
        End Try
        Assert.False(Scripting.bScriptRunning)
        Assert.Contains("after", File.ReadAllText(sDir & "stall.log"))
    End Sub

    <Fact>
    Public Sub CommandLineScriptSearchesExportsRanksFilesThemAndExits()
        ' SelvaDor's program folder, with RankTracker.exe beside SelvaDor.exe as the build puts it.
        Dim sFolder As String = NewFolder("selvador-script")
        For Each sFile As String In Directory.GetFiles(TestFolder())
            File.Copy(sFile, Path.Combine(sFolder, Path.GetFileName(sFile)))
        Next
        Directory.CreateDirectory(Path.Combine(sFolder, "Scripts"))
        Dim sOut As String = NewFolder("script-out") & "/"
        Dim sToken As String = Guid.NewGuid().ToString("N")
        File.WriteAllText(Path.Combine(sFolder, "Scripts", "ranks.scr"), String.Join(vbCrLf, {
            "' a meta group searched for each target; results and ranks exported, filed and uploaded",
            "Log " & sOut & "ranks.log",
            "Group Quick Search",
            "ProviderLimit 10",
            "Loop python programming;chess",
            "Search",
            "Export Results Header CSV All " & sOut & "results#.csv",
            "Rank www.python.org",
            "ExportRank All Header XML " & sOut & "ranks#.xml",
            "ExecWait RankTracker.exe ADDRANKS $EXPORTRANK",
            "Upload All http://ranks.example/upload?run=" & sToken & "&target=$TARGETESC",
            "Pause 1",
            "EndLoop",
            "LogWrite done"}))

        ' As stubs/run-selvador.sh starts it, with the web servers stand-in as the proxy.
        Dim psi As New ProcessStartInfo("mono", "SelvaDor.exe ranks")
        psi.UseShellExecute = False
        psi.WorkingDirectory = sFolder
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        psi.EnvironmentVariables("MONO_BROWSER_ENGINE") = "webkit"
        psi.EnvironmentVariables("http_proxy") = "http://127.0.0.1:" & CType(Net.WebRequest.DefaultWebProxy, Net.WebProxy).Address.Port
        psi.EnvironmentVariables("no_proxy") = "localhost,127.0.0.1"
        Using prcSelvaDor As Process = Process.Start(psi)
            Dim bExited As Boolean = prcSelvaDor.WaitForExit(120000)
            If Not bExited Then prcSelvaDor.Kill()
            Assert.True(bExited, "SelvaDor did not exit at the script's end")
        End Using

        Dim sLog As String = File.ReadAllText(sOut & "ranks.log")
        Assert.Matches("done\r?\nScript execution complete", sLog)
        Assert.StartsWith("""Title"",""Description"",""URL""", File.ReadAllText(sOut & "results1.csv"))
        Assert.Contains("""www.python.org""", File.ReadAllText(sOut & "results1.csv"))
        Assert.DoesNotContain("""www.python.org""", File.ReadAllText(sOut & "results2.csv"))

        ' Each report is filed by RankTracker under the site, with the ranks it holds.
        Dim xdRanks As New Xml.XmlDocument
        xdRanks.Load(sOut & "ranks1.xml")
        Dim ndRanks As Xml.XmlNodeList = xdRanks.SelectNodes("/SiteRankings/SiteRank")
        Assert.Equal(3, ndRanks.Count)
        Dim dsFiled As New DataSet
        dsFiled.ReadXml(Path.Combine(sFolder, "RankData.xml"))
        Dim tblSite As DataTable = dsFiled.Tables("www.python.org")
        Assert.Equal({"python programming", "chess"}, tblSite.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("Target"))).ToArray())
        For Each ndRank As Xml.XmlNode In ndRanks
            Assert.Equal(ndRank("Rank").InnerText, CStr(tblSite.Rows(0)(ndRank("Provider").InnerText)))
        Next

        ' The uploads reached the web servers stand-in, the first with Google's place.
        Dim sUploads() As String = Directory.GetFiles(Path.Combine(Path.GetTempPath(), "selvador-tests"), "WebServers.log", SearchOption.AllDirectories).
                                       SelectMany(Function(f) File.ReadAllLines(f)).Where(Function(l) l.Contains("upload?run=" & sToken)).ToArray()
        Assert.Equal(2, sUploads.Length)
        Assert.Contains("&target=python%20programming&", sUploads(0))
        Assert.Contains("&GGL=" & xdRanks.SelectSingleNode("//SiteRank[Provider='Google']/Rank").InnerText, sUploads(0))
        Assert.Contains("&target=chess ", sUploads(1))
    End Sub

End Class
