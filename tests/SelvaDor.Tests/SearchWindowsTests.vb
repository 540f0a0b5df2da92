''' <summary>
''' The search windows' other jobs: a finished search entering the history and coming back from
''' it, a saved search opened again, results exported, a twin combo's entry removed, a search
''' stopped between pages.
''' </summary>
Public Class SearchWindowsTests

    ' A program folder for the cache and result pages, as Globals.Init sets one up.
    Private Function NewProgramFolder(ByVal Name As String) As String
        Dim sFolder As String = NewFolder(Name)
        Globals.sAppPath = sFolder & Path.DirectorySeparatorChar
        Globals.sCachePath = Globals.sAppPath
        Globals.sWebPagesPath = Globals.sAppPath
        Globals.ResultLimitTotal = 1000
        Return sFolder
    End Function

    ' A meta search entry of the target with each provider's links (title, URL) added as its
    ' parser would add them, first link ranked highest.
    Private Sub AddResults(ByVal Entry As SearchCacheEntry, ByVal Provider As String, ByVal ParamArray Links() As String)
        Data.MakeDataViews(Entry.MetaResults)
        Dim prvFinder As New Provider(Provider, "", True, False, "http://www." & LCase(Provider) & ".com/")
        For i As Integer = 0 To UBound(Links) Step 2
            Data.AddLink(Entry.MetaResults, prvFinder, Links(i), "About " & Links(i), Links(i + 1), CShort(10000 - i))
        Next
    End Sub

    <Fact>
    Public Sub FinishedMiniSearchEntersTheHistoryAndIsRestoredFromIt()
        Dim sFolder As String = NewProgramFolder("history")
        Dim frmMain As frmSelvaDor = Global.SelvaDor.My.MyProject.Forms.frmSelvaDor
        Globals.FormMode = Globals.FormModes.FM_MINI
        Globals.SearchModeMini = Globals.SearchModes.SM_SIMPLE
        Globals.ResultsDest = Globals.BrowserTypes.BT_NONE
        Globals.PendingGroup.Providers.Clear()
        Globals.ActiveGroup.Providers.Clear()
        Globals.ActiveGroup.Completed = 0

        ' The toolbar's search of "chess" by one provider, whose last page has come in.
        Globals.CurrentSearchEntry.Init(True, "Quick Search", "chess")
        AddResults(Globals.CurrentSearchEntry, "Google", "Chess Strategy for Beginners", "www.chessclub.org")
        Globals.ActiveGroup.Providers.Add(New ProviderGroupEntry("Google"), "Google")
        MetaDocHandlers.WrapUpDoc(New Provider("Google", "", True, False, "http://www.google.com/"))

        Dim sName As String = Globals.CurrentSearchEntry.ToString()
        Assert.Contains(sName, frmMain.tscSearches.Items.Cast(Of Object)().Select(Function(oItem) CStr(oItem)))
        Assert.True(File.Exists(Path.Combine(sFolder, sName & ".xml")))
        ' The toolbar's next search first stops this one, which does not file it a second time.
        Dim frmMini As frmMiniFind = Global.SelvaDor.My.MyProject.Forms.frmMiniFind
        GetType(frmMiniFind).GetMethod("StopSearch", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmMini, Nothing)
        Assert.Single(frmMain.tscSearches.Items.Cast(Of Object)().Where(Function(oItem) CStr(oItem) = sName))

        ' The next start lists the cache by name, and choosing the entry brings its search back.
        Data.RestoreCacheList(False)
        Assert.Equal({sName}, frmMain.tscSearches.Items.Cast(Of Object)().Select(Function(oItem) CStr(oItem)).ToArray())
        Dim seRestored As New SearchCacheEntry
        Data.ReadSearchEntry(Path.Combine(sFolder, sName & ".xml"), seRestored)
        Assert.Equal("chess", seRestored.Target)
        Assert.Equal("Quick Search", seRestored.ProviderGroup)
        Assert.Equal("www.chessclub.org", CStr(seRestored.MetaResults.Tables("Links").Rows(0)("URL")))
    End Sub

    <Fact>
    Public Sub SavedSearchOpensWithItsOwnResults()
        Dim sFolder As String = NewProgramFolder("saved")
        Dim sFile As String = Path.Combine(sFolder, "Travel.xml")

        ' A search is saved while another one is showing.
        Dim seSaved As New SearchCacheEntry
        seSaved.Init(True, "Quick Search", "guide")
        AddResults(seSaved, "Yahoo", "Travel Guide to Paris", "www.parisvisitor.com")
        Globals.CurrentSearchEntry.Init(True, "Quick Search", "chess")
        AddResults(Globals.CurrentSearchEntry, "Google", "Chess Strategy for Beginners", "www.chessclub.org")
        Data.SaveSearchCacheEntry(seSaved, sFile, True)

        Dim seOpened As New SearchCacheEntry
        Data.ReadSearchEntry(sFile, seOpened)
        Assert.Equal("guide", seOpened.Target)
        Assert.Equal({"www.parisvisitor.com"}, seOpened.MetaResults.Tables("Links").Rows.Cast(Of DataRow)().Select(Function(drLink) CStr(drLink("URL"))).ToArray())
    End Sub

    <Fact>
    Public Sub OpenedToolbarSearchShowsItsOwnWordsAndBlanksAndWritesItsOwnPages()
        Dim sFolder As String = NewProgramFolder("opened")
        Dim frmMini As frmMiniFind = Global.SelvaDor.My.MyProject.Forms.frmMiniFind
        Globals.ResultsDest = Globals.BrowserTypes.BT_NONE
        Dim prvEngine As New Provider("Opened Engine", "", True, False, "http://www.google.com/search?q=")
        Dim pgSimple As New ProviderGroup("Opened Simple")
        pgSimple.Providers.Add(New ProviderGroupEntry(prvEngine.Name), prvEngine.Name)
        ' The advanced search's group is listed in the toolbar only, so no pages are made for it.
        Dim pgAdvanced As New ProviderGroup("Opened Advanced")
        Globals.BaseProviders.Add(prvEngine, prvEngine.Name)
        Globals.BaseProviderGroups.Add(pgSimple, pgSimple.Name)
        frmMini.cboQuickList.Items.AddRange({pgSimple, pgAdvanced})
        Dim miRestore As MethodInfo = GetType(frmMiniFind).GetMethod("RestoreSearchCacheEntry", BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            ' Each box shows the first word of its history, none of them the saved search's.
            For Each cboWords As ComboBox In {frmMini.cboSearchFor, frmMini.cboAllWords, frmMini.cboExactPhrase, frmMini.cboNotWords}
                cboWords.Items.Clear()
                cboWords.Items.AddRange({"astronomy", "travel", "home repair", "paris"})
                cboWords.SelectedIndex = 0
            Next

            ' A simple search saved with its results comes back with its words, and its pages are
            ' its own engine's results, linking to that engine's page of the search.
            Dim seSimple As New SearchCacheEntry
            seSimple.Init(True, pgSimple.Name, "solar system")
            AddResults(seSimple, prvEngine.Name, "Solar System Facts", "www.solarfacts.org")
            Data.SaveSearchCacheEntry(seSimple, Path.Combine(sFolder, "simple.xml"), True)
            miRestore.Invoke(frmMini, {Path.Combine(sFolder, "simple.xml"), False})
            Assert.Equal("solar system", frmMini.cboSearchFor.Text)
            Dim sPage As String = File.ReadAllText(Directory.GetFiles(sFolder, prvEngine.Name & ".htm", SearchOption.AllDirectories).Single())
            Assert.Contains("www.solarfacts.org", sPage)
            Assert.Contains("http://www.google.com/search?q=solar", sPage)
            Assert.Contains("> Web</a>", sPage)

            ' An advanced search of one word: the boxes saved blank stay blank.
            Dim colParams As New Collection
            For Each sKey As String In {"Age", "AllWords", "AnyWords", "Content", "Domain", "ExactPhrase", "Format", "Language", "LinksTo", "Location", "NotWords", "Region"}
                colParams.Add(If(sKey = "AllWords", "python", ""), sKey)
            Next
            Dim seAdvanced As New SearchCacheEntry
            seAdvanced.Init(pgAdvanced.Name, colParams)
            Data.SaveSearchCacheEntry(seAdvanced, Path.Combine(sFolder, "advanced.xml"), False)
            miRestore.Invoke(frmMini, {Path.Combine(sFolder, "advanced.xml"), False})
            Assert.Equal({"python", "", ""}, {frmMini.cboAllWords.Text, frmMini.cboExactPhrase.Text, frmMini.cboNotWords.Text})
        Finally
            Globals.BaseProviders.Remove(prvEngine.Name)
            Globals.BaseProviderGroups.Remove(pgSimple.Name)
            frmMini.cboQuickList.Items.Remove(pgSimple)
            frmMini.cboQuickList.Items.Remove(pgAdvanced)
            Globals.ActiveGroup.Providers.Clear()
            frmMini.SetSearchMode(Globals.SearchModes.SM_SIMPLE)
        End Try
    End Sub

    <Fact>
    Public Sub ResultsExportAsCsvTextAndXmlInRankOrderOrByProvider()
        Dim sFolder As String = NewProgramFolder("export")
        Globals.CurrentSearchEntry.Init(True, "Quick Search", "guide")
        AddResults(Globals.CurrentSearchEntry, "Google", "Travel Guide to Paris & Lyon's <Best>", "www.parisvisitor.com", "Coffee Brewing Guide", "www.coffeeguide.com")
        AddResults(Globals.CurrentSearchEntry, "Yahoo", "Coffee Brewing Guide", "www.coffeeguide.com")
        Dim sSearch As String = Globals.CurrentSearchEntry.ToString()

        ' All providers: the page both found ranks first.
        Dim sCsv As String = Path.Combine(sFolder, "all.csv")
        Globals.ExportResultssCSV(Globals.ResultViews.RV_TEXT, sCsv, Globals.sAllProviders, True, False)
        Assert.Equal({"""Title"",""Description"",""URL""",
                      """Coffee Brewing Guide"",""About Coffee Brewing Guide"",""www.coffeeguide.com""",
                      """Travel Guide to Paris & Lyon's <Best>"",""About Travel Guide to Paris & Lyon's <Best>"",""www.parisvisitor.com"""},
                     File.ReadAllLines(sCsv).Where(Function(sLine) sLine <> "").ToArray())

        ' One provider as text, under a header naming the search and the provider.
        Dim sText As String = Path.Combine(sFolder, "yahoo.txt")
        Globals.ExportResultsText(Globals.ResultViews.RV_TEXT, sText, "Yahoo", sSearch, "guide", True, False)
        Dim sWritten As String = File.ReadAllText(sText)
        Assert.Contains(sSearch, sWritten)
        Assert.Contains("Provider: Yahoo", sWritten)
        Assert.Contains("www.coffeeguide.com", sWritten)
        Assert.DoesNotContain("www.parisvisitor.com", sWritten)

        ' Read back, the XML gives each result's own text.

        Dim sXml As String = Path.Combine(sFolder, "all.xml")
        Globals.ExportResultsXML(Globals.ResultViews.RV_TEXT, sXml, Globals.sAllProviders, sSearch, "guide", True)
        Dim xdResults As Xml.Linq.XDocument = Xml.Linq.XDocument.Load(sXml)
        Assert.Equal("guide", xdResults.Root.Element("Target").Value)
        Assert.Equal({"www.coffeeguide.com", "www.parisvisitor.com"}, xdResults.Root.Elements("Result").Select(Function(xeResult) xeResult.Element("URL").Value).ToArray())
        Assert.Equal("Travel Guide to Paris & Lyon's <Best>", xdResults.Root.Elements("Result").Last().Element("Title").Value)
    End Sub

    <Fact>
    Public Sub RemovingTheLastTargetRemovesItFromBothWindows()
        Dim frmMain As frmSelvaDor = Global.SelvaDor.My.MyProject.Forms.frmSelvaDor
        Dim frmMini As frmMiniFind = Global.SelvaDor.My.MyProject.Forms.frmMiniFind
        Globals.SearchModeMain = Globals.SearchModes.SM_SIMPLE
        For Each cboTargets As ComboBox In {frmMain.cboSearchFor, frmMini.cboSearchFor}
            cboTargets.Items.Clear()
            cboTargets.Items.AddRange({"chess", "guide", "python"})
        Next
        frmMain.cboSearchFor.SelectedIndex = 2

        ' Search Target's menu › Remove Target in the full window.
        GetType(frmSelvaDor).GetMethod("tsmRemoveTarget_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmMain, {frmMain.tsmRemoveTarget, EventArgs.Empty})

        Assert.Equal({"chess", "guide"}, frmMain.cboSearchFor.Items.Cast(Of Object)().Select(Function(oItem) CStr(oItem)).ToArray())
        Assert.Equal({"chess", "guide"}, frmMini.cboSearchFor.Items.Cast(Of Object)().Select(Function(oItem) CStr(oItem)).ToArray())
    End Sub

    <Fact>
    Public Sub StoppingASearchStopsTheNextPageWaitAndFreesTheBrowsers()
        Dim frmMain As frmSelvaDor = Global.SelvaDor.My.MyProject.Forms.frmSelvaDor
        Dim frmMini As frmMiniFind = Global.SelvaDor.My.MyProject.Forms.frmMiniFind
        NewProgramFolder("stop")
        ' A provider that pages, as Ask does, under a name of its own.
        Dim prvAsk As New Provider("Slow Ask", "", True, False, "Ask", "http://www.ask.com/web?q=", "", 1, 10, 1, 100, "+", "10", "")
        Globals.SearchModeMain = Globals.SearchModes.SM_SIMPLE
        Globals.SearchModeMini = Globals.SearchModes.SM_SIMPLE
        Globals.BaseProviders.Add(prvAsk, prvAsk.Name)
        Dim beBusy As New BrowserEntry
        beBusy.Browser = New WebBrowser()
        Globals.BrowserPool.Add(beBusy)
        Try
            For Each frmSearch As Form In {CType(frmMain, Form), frmMini}
                ' The provider's first page is in and its next page is waiting on its timer.
                Globals.ActiveGroup.Providers.Clear()
                Globals.ActiveGroup.Providers.Add(New ProviderGroupEntry(prvAsk.Name), prvAsk.Name)
                GetType(frmSelvaDor).GetField("CurrentGroupMain", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frmMain, New ProviderGroup("Quick Search"))
                prvAsk.NextPageTimer.Interval = 60000
                prvAsk.NextPageTimer.Start()
                beBusy.Available = False

                frmSearch.GetType().GetMethod("StopSearch", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmSearch, Nothing)

                Assert.False(prvAsk.NextPageTimer.Enabled, frmSearch.Name & " left the next-page timer running")
                Assert.True(beBusy.Available, frmSearch.Name & " left its browser busy")
            Next
        Finally
            Globals.BaseProviders.Remove(prvAsk.Name)
            Globals.BrowserPool.Remove(Globals.BrowserPool.Count)
            Globals.ActiveGroup.Providers.Clear()
        End Try
    End Sub

    ' A toolbar search of more sites than Options' browser limit: the site left without a browser
    ' is counted done, so the search ends with the others.
    <Fact>
    Public Sub ToolbarSearchCountsASitePastTheBrowserLimitAsDone()
        Dim frmMini As frmMiniFind = Global.SelvaDor.My.MyProject.Forms.frmMiniFind
        NewProgramFolder("browserlimit")
        Dim prvAsk As New Provider("Limited Ask", "", True, False, "Ask", "http://www.ask.com/web?q=", "", 1, 10, 1, 100, "+", "10", "")
        Globals.FormMode = Globals.FormModes.FM_MINI
        Globals.SearchModeMini = Globals.SearchModes.SM_SIMPLE
        Globals.ResultsDest = Globals.BrowserTypes.BT_NONE
        Globals.BaseProviders.Add(prvAsk, prvAsk.Name)
        ' Every pooled browser is busy with an earlier site.
        Dim beBusy As New BrowserEntry
        beBusy.Browser = New WebBrowser()
        Globals.BrowserPool.Add(beBusy)
        Dim colFree As List(Of BrowserEntry) = Globals.BrowserPool.Cast(Of BrowserEntry)().Where(Function(beEntry) beEntry.Available).ToList()
        colFree.ForEach(Sub(beEntry) beEntry.Available = False)
        Dim iLimit As Short = Globals.BrowserLimit
        Globals.BrowserLimit = CShort(Globals.BrowserPool.Count)
        Try
            Globals.ActiveGroup.Providers.Clear()
            Globals.ActiveGroup.Providers.Add(New ProviderGroupEntry(prvAsk.Name), prvAsk.Name)
            Globals.ActiveGroup.Completed = 0
            GetType(frmMiniFind).GetField("GroupIndex", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frmMini, 0S)

            GetType(frmMiniFind).GetMethod("tmrGroupTick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmMini, {Nothing, EventArgs.Empty})

            Assert.Equal(1S, Globals.ActiveGroup.Completed)
        Finally
            Globals.BrowserLimit = iLimit
            colFree.ForEach(Sub(beEntry) beEntry.Available = True)
            Globals.BaseProviders.Remove(prvAsk.Name)
            Globals.BrowserPool.Remove(Globals.BrowserPool.Count)
            Globals.ActiveGroup.Providers.Clear()
        End Try
    End Sub

    <Fact>
    Public Sub SetPageSizesAfterASearchQueuesItsEnginesInPlaceOfTheSearch()
        Dim frmMain As frmSelvaDor = Global.SelvaDor.My.MyProject.Forms.frmSelvaDor
        NewProgramFolder("pagesizes")
        ' An engine with a page size, in the group Tools > Set Page Sizes opens.
        Dim prvSized As New Provider("Sized Ask", "", True, False, "Ask", "http://www.ask.com/web?q=~~~&n=$$$", "", 1, 10, 1, 100, "+", "10", "")
        Dim pgSizes As New ProviderGroup("Set Page Sizes")
        pgSizes.Providers.Add(New ProviderGroupEntry(prvSized.Name), prvSized.Name)
        Globals.BaseProviders.Add(prvSized, prvSized.Name)
        ' In place of the shipped group, if an earlier test loaded it.
        Dim pgShipped As ProviderGroup = FindProviderGroup(pgSizes.Name)
        If pgShipped IsNot Nothing Then Globals.BaseProviderGroups.Remove(pgSizes.Name)
        Globals.BaseProviderGroups.Add(pgSizes, pgSizes.Name)
        Try
            ' The last search of that engine is done, its entry still in the active group.
            Globals.PendingGroup.Providers.Clear()
            Globals.ActiveGroup.Providers.Clear()
            Globals.ActiveGroup.Providers.Add(New ProviderGroupEntry(prvSized.Name), prvSized.Name)
            GetType(frmSelvaDor).GetField("CurrentGroupMain", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(frmMain, New ProviderGroup("Quick Search"))

            GetType(frmSelvaDor).GetMethod("tsmSetPageSizes_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmMain, {frmMain.tsmSetPageSizes, EventArgs.Empty})
            frmMain.tmrGroup.Stop()

            ' The launcher takes the engine from the queue into the emptied active group.
            Assert.Equal(0, Globals.ActiveGroup.Providers.Count)
            Dim pgeQueued As ProviderGroupEntry = Globals.PendingGroup.Providers(prvSized.Name)
            Assert.StartsWith("http://www.ask.com/web?q=&n=", pgeQueued.URL)

            ' Its page in, the pass ends and leaves the search history as it was.
            Dim iSearches As Integer = frmMain.tscSearches.Items.Count
            Globals.FormMode = Globals.FormModes.FM_MAIN
            Globals.ActiveGroup.Providers.Add(pgeQueued, prvSized.Name)
            MetaDocHandlers.WrapUpDoc(prvSized)
            Assert.Equal(iSearches, frmMain.tscSearches.Items.Count)
            Assert.Empty(Directory.GetFiles(Globals.sCachePath, "*.xml"))
        Finally
            Globals.BaseProviders.Remove(prvSized.Name)
            Globals.BaseProviderGroups.Remove(pgSizes.Name)
            If pgShipped IsNot Nothing Then Globals.BaseProviderGroups.Add(pgShipped, pgSizes.Name)
            Globals.PendingGroup.Providers.Clear()
            Globals.ActiveGroup.Providers.Clear()
        End Try
    End Sub

    <Fact>
    Public Sub FindAndFindNextSelectEachMatchInTheResults()
        Dim frmMain As frmSelvaDor = Global.SelvaDor.My.MyProject.Forms.frmSelvaDor
        Global.SelvaDor.My.MyProject.Forms.frmFind.SetSearchChoices(Globals.FindHosts.FH_RESULTS)
        frmMain.rtfResults.Text = "Jaguar Tours" & vbLf & "See a jaguar by the river" & vbLf

        ' Find First, then Find Next from past the selection, as frmFind calls them.
        Assert.Equal(0, frmMain.Find("jaguar"))
        Assert.Equal("Jaguar", frmMain.rtfResults.SelectedText)
        Assert.Equal(19, frmMain.Find("jaguar", frmMain.rtfResults.SelectionStart + frmMain.rtfResults.SelectionLength + 1))
        Assert.Equal("jaguar", frmMain.rtfResults.SelectedText)
        Assert.Equal(-1, frmMain.Find("jaguar", frmMain.rtfResults.SelectionStart + frmMain.rtfResults.SelectionLength + 1))
        ' In All Provider Tabs, a match at the very start is found on this tab too.
        Global.SelvaDor.My.MyProject.Forms.frmFind.cboWhere.SelectedIndex = 1
        Assert.Equal(0, frmMain.Find("jaguar"))
        Assert.Equal("Jaguar", frmMain.rtfResults.SelectedText)
    End Sub

    ' A favorite added to an Opera folder goes in after the folder's own sub-folder, not into it.
    <Fact>
    Public Sub OperaFavoriteGoesIntoTheChosenFolderAfterItsSubFolder()
        Dim sFolder As String = NewFolder("opera")
        Dim sSaved As String = Globals.sOperaFavoritesPath
        Globals.sOperaFavoritesPath = sFolder & Path.DirectorySeparatorChar
        File.WriteAllLines(Path.Combine(sFolder, "opera6.adr"), {"Opera Hotlist version 2.0", "", "#FOLDER", vbTab & "ID=1", vbTab & "NAME=Work", "",
            "#FOLDER", vbTab & "ID=2", vbTab & "NAME=Old", "", "#URL", vbTab & "ID=3", vbTab & "NAME=Inner", vbTab & "URL=http://inner.example/", "", "-", "-"})
        Try
            GetType(frmSelvaDor).GetMethod("AddOperaFavorite", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Global.SelvaDor.My.MyProject.Forms.frmSelvaDor, {"http://new.example/", "New", "FavoritesWork"})

            Dim sLines() As String = File.ReadAllLines(Path.Combine(sFolder, "opera6.adr"))
            Assert.True(Array.IndexOf(sLines, vbTab & "NAME=New") > Array.IndexOf(sLines, "-"))
        Finally
            Globals.sOperaFavoritesPath = sSaved
        End Try
    End Sub

End Class
