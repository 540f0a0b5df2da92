<Collection("Web servers")>
Public Class MetaSearchTests

    ''' <summary>
    ''' The full window's simple search of a group of Google and Yahoo: the Find button's handler
    ''' queries both through hidden WebBrowsers, their pages are parsed, and the results are merged
    ''' into one ranked list shown in the "All Providers" tab. Fetch Text then adds a result's
    ''' page text to its description.
    ''' </summary>
    <Fact>
    Public Sub MetaSearchOfAGroupMergesAndRanksTwoProvidersResults()
        ' A program folder with SelvaDor's provider files, as Globals.Init sets one up.
        Dim sFolder As String = NewFolder("selvador")
        Dim frmMain As frmSelvaDor = Global.SelvaDor.My.MyProject.Forms.frmSelvaDor
        For Each sFile As String In {"MetaProviders.XML", "BaseProviders.XML", "Advanced.xml"}
            File.Copy(SelvaDorFile(sFile), Path.Combine(sFolder, sFile))
        Next
        Globals.sAppPath = sFolder & Path.DirectorySeparatorChar
        Globals.sCachePath = Globals.sAppPath
        Globals.pLib = NewParsers()
        Globals.ResultLimitProvider = ProviderLimit
        Globals.DataVersions.Clear()
        DataAdvanced.LoadAdvancedEntryTables()
        Data.LoadBaseProviders()
        frmMain.Init()
        Environment.SetEnvironmentVariable("MONO_BROWSER_ENGINE", "webkit")

        Dim pgGroup As New ProviderGroup("Two Engines")
        pgGroup.Providers.Add(New ProviderGroupEntry("Google"), "Google")
        pgGroup.Providers.Add(New ProviderGroupEntry("Yahoo"), "Yahoo")

        ' View › Standard Mode, simple search, the group chosen in the quick list, a target, then Find.
        Globals.SetFormMode(Globals.FormModes.FM_MAIN)
        frmMain.SetSearchMode(Globals.SearchModes.SM_SIMPLE)
        frmMain.cboQuickList.SelectedIndex = frmMain.cboQuickList.Items.Add(pgGroup)
        frmMain.cboSearchFor.Text = "guide"
        GetType(frmSelvaDor).GetMethod("btnFindSimple_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmMain, {frmMain.btnFindSimple, EventArgs.Empty})

        Dim sw As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do Until Globals.ActiveGroup.Completed = 2 OrElse sw.ElapsedMilliseconds > 60000
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Assert.Equal(2S, Globals.ActiveGroup.Completed)

        ' Each provider's results, its first result ranked 10000, the next 9999 and so on; merged,
        ' a page's rank is the sum of its providers' ranks.
        Dim dsResults As DataSet = Globals.CurrentSearchEntry.MetaResults
        Dim dicRanks As New Dictionary(Of String, Integer)
        Dim dicFinders As New Dictionary(Of String, Integer)
        For Each sProvider As String In {"Google", "Yahoo"}
            Dim drFound() As DataRow = dsResults.Tables("ProviderLinks").Select("Provider = '" & sProvider & "'")
            Assert.Equal(CInt(ProviderLimit), drFound.Length)
            For Each drLink As DataRow In drFound
                Dim sURL As String = CStr(drLink("URL"))
                If Not dicRanks.ContainsKey(sURL) Then dicRanks(sURL) = 0 : dicFinders(sURL) = 0
                dicRanks(sURL) += CInt(drLink("Rank"))
                dicFinders(sURL) += 1
            Next
        Next
        Assert.Contains(2, dicFinders.Values)
        Assert.Contains(1, dicFinders.Values)

        Dim colRanked As List(Of DataRowView) = Globals.dvLinkRank.Cast(Of DataRowView)().ToList()
        Assert.Equal(dicRanks.Count, colRanked.Count)
        Dim iLastRank As Integer = Integer.MaxValue
        For Each drvLink As DataRowView In colRanked
            Assert.Equal(dicRanks(CStr(drvLink("URL"))), CInt(drvLink("Rank")))
            Assert.True(CInt(drvLink("Rank")) <= iLastRank)
            iLastRank = CInt(drvLink("Rank"))
        Next
        ' Pages both providers found come before pages only one found.
        Dim iFirstSingle As Integer = colRanked.FindIndex(Function(drvLink) dicFinders(CStr(drvLink("URL"))) = 1)
        Assert.True(colRanked.Skip(iFirstSingle).All(Function(drvLink) dicFinders(CStr(drvLink("URL"))) = 1))

        ' The All Providers tab lists them in that order.
        Assert.Equal("All Providers", frmMain.ActiveTab)
        Assert.StartsWith(CStr(colRanked(0)("Title")), frmMain.rtfResults.Text)

        ' History › Clear Results, answered No, leaves the tabs as they are.
        Dim colTabs As Collection = CType(GetType(frmSelvaDor).GetField("AllTabs", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmMain), Collection)
        Dim iTabs As Integer = colTabs.Count
        Dim tmrAnswer As New Timer With {.Interval = 100}
        AddHandler tmrAnswer.Tick, Sub()
                                       For Each frmBox As Form In Application.OpenForms
                                           If frmBox.Text = "Confirm Result List Reset" Then tmrAnswer.Stop() : frmBox.DialogResult = DialogResult.No : Exit For
                                       Next
                                   End Sub
        tmrAnswer.Start()
        GetType(frmSelvaDor).GetMethod("tsmClearResults_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmMain, {frmMain.tsmClearResults, EventArgs.Empty})
        Assert.Equal(iTabs, colTabs.Count)

        ' Fetch Text on the top result: its page's text joins its description, and the view switch
        ' of the search's results is back once the fetch is done.
        frmMain.rtfResults.Select(0, 0)
        GetType(frmSelvaDor).GetMethod("tsmFetchText_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmMain, {frmMain.tsmFetchText, EventArgs.Empty})
        sw.Restart()
        Do Until Globals.TextFetchGroup.Providers.Count = 0 OrElse sw.ElapsedMilliseconds > 60000
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Assert.Contains(" {FT:} ", CStr(Data.FindLink(CStr(colRanked(0)("URL")))("Desc")))
        Assert.True(frmMain.tspViewMode.Enabled)
    End Sub

    ' A sponsored link that a second provider shows with "www." takes that address, for each
    ' provider that showed it.
    <Fact>
    Public Sub AnAdShownWithWwwMovesEveryProvidersEntryToThatAddress()
        Dim dsResults As DataSet = Data.MakeMetaResultsDataSet()
        Data.MakeDataViews(dsResults)
        Data.AddAdLink(dsResults, New Provider("Google", "", True, False, "http://www.google.com/"), "Maps", "Low prices", "shop.example.com", 10000)
        Data.AddAdLink(dsResults, New Provider("Yahoo", "", True, False, "http://www.yahoo.com/"), "Maps", "Low prices", "www.shop.example.com", 10000)
        Assert.Equal({"www.shop.example.com"}, dsResults.Tables("AdLinks").Rows.Cast(Of DataRow)().Select(Function(drAd) CStr(drAd("URL"))).ToArray())
        Assert.Equal({"www.shop.example.com", "www.shop.example.com"}, dsResults.Tables("AdProviderLinks").Rows.Cast(Of DataRow)().Select(Function(drAd) CStr(drAd("URL"))).ToArray())
    End Sub

    ' A target goes into the provider's URL as one query value: its ampersand starts no other
    ' parameter.
    <Fact>
    Public Sub ATargetWithAnAmpersandIsSentAsOneQueryValue()
        Assert.Equal("http://www.google.com/search?q=AT%26T+phones", Search.PrepURL("http://www.google.com/search?q=", "AT&T phones", "+", Nothing))
    End Sub

End Class
