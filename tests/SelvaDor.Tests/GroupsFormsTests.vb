''' <summary>
''' Search groups, the quick list, search forms, hybrid searches and Search-o-Matic, through the
''' windows that run them. Sites are opened in Options' "Other" browser, here a script that notes
''' each URL it is given.
''' </summary>
Public Class GroupsFormsTests

    ' A program folder with SelvaDor's provider, group and form files, its providers loaded.
    Private Function ProgramFolder(ByVal Name As String) As String
        ' Each call makes a fresh folder and points the shared Globals paths at it. Only the Books
        ' form is copied, so the form path holds that one form's folder. Later tests in the class
        ' depend on this state.
        Dim sFolder As String = NewFolder(Name)
        For Each sFile As String In {"MetaProviders.XML", "BaseProviders.XML", "BaseProviderGroups.XML", "MetaProviderGroups.XML"}
            File.Copy(SelvaDorFile(sFile), Path.Combine(sFolder, sFile))
        Next
        Directory.CreateDirectory(Path.Combine(sFolder, "Forms", "Books"))
        File.Copy(SelvaDorFile(Path.Combine("Forms", "Books", "Books.xml")), Path.Combine(sFolder, "Forms", "Books", "Books.xml"))
        ' Both paths end in a separator because callers add file names to them directly, as the
        ' form test does with Globals.sFormsPath & "Books\Books.mem".
        Globals.sAppPath = sFolder & Path.DirectorySeparatorChar
        Globals.sFormsPath = Path.Combine(sFolder, "Forms") & Path.DirectorySeparatorChar
        ' As at start-up, no data version is known yet, so BaseProviders.XML loads again.
        Globals.DataVersions.Clear()
        ' Providers load before their groups. The tests then look sites up by name in
        ' Globals.BaseProviders, for example "Wikipedia" and "Google", so these files must be
        ' loaded first.
        Data.LoadBaseProviders()
        Data.LoadBaseProviderGroups()
        Return sFolder
    End Function

    ' Options › External Programs › Other: the browser SelvaDor opens sites in.
    Private Sub UseRecordingBrowser(ByVal Folder As String)
        Dim sBrowser As String = Path.Combine(Folder, "browser.sh")
        ' The script appends its first argument to urls.txt, so each site opened adds one line, in
        ' launch order. It uses vbLf because the shell needs Unix line endings.
        File.WriteAllText(sBrowser, "#!/bin/sh" & vbLf & "echo ""$1"" >> """ & Path.Combine(Folder, "urls.txt") & """" & vbLf)
        ' The test waits for chmod to finish so the script is executable before any site is
        ' opened. This needs a Unix-like system.
        Process.Start("chmod", "+x """ & sBrowser & """").WaitForExit()
        Globals.sUserBrowser = sBrowser
        Globals.sUserBrowserArgs = ""
        ' Both the default browser and the results destination are set to the user browser, so
        ' sites opened either way reach the script.
        Globals.DefaultBrowser = Globals.BrowserTypes.BT_USER
        Globals.ResultsDest = Globals.BrowserTypes.BT_USER
    End Sub

    ''' <summary>
    ''' Polls until urls.txt has at least Count lines or 30 seconds pass. DoEvents lets the window's
    ''' queued work run meanwhile.
    ''' </summary>
    Private Function OpenedURLs(ByVal Folder As String, ByVal Count As Integer) As String()
        Dim sFile As String = Path.Combine(Folder, "urls.txt")
        Dim sw As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Do Until (File.Exists(sFile) AndAlso File.ReadAllLines(sFile).Length >= Count) OrElse sw.ElapsedMilliseconds > 30000
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        ' The extra pause lets any surplus launches land, so the exact-array assertions also catch
        ' too many URLs. If no file exists, the result is an empty array, which the assertions
        ' report as a mismatch.
        Threading.Thread.Sleep(300)
        If Not File.Exists(sFile) Then Return New String() {}
        Return File.ReadAllLines(sFile)
    End Function

    Private Sub Click(ByVal Target As Object, ByVal Handler As String)
        ' Runs a private event handler by name with a Nothing sender and EventArgs.Empty. If no
        ' method has that name, GetMethod returns Nothing and the Invoke call throws.
        Target.GetType().GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Nothing, EventArgs.Empty})
    End Sub

    Private Function SiteURL(ByVal SiteName As String, ByVal Target As String) As String
        Dim pSite As Provider = Globals.BaseProviders(SiteName)
        ' Builds the expected address with the same PrepURL the program uses, so the expectations
        ' follow its encoding of the target.
        Return Search.PrepURL(pSite.StartURL, Target, pSite)
    End Function

    <Fact>
    Public Sub SavedGroupsLoadBackWithTheirCategoryDescriptionAndSites()
        ProgramFolder("groups")
        Dim pgMeta As New ProviderGroup("Chess Meta", "1", "")
        pgMeta.Providers.Add(New ProviderGroupEntry("Google"), "Google")
        pgMeta.Providers.Add(New ProviderGroupEntry("Yahoo"), "Yahoo")
        Dim pgWeb As New ProviderGroup("Origami Sites", "3", "Paper folding")
        pgWeb.Providers.Add(New ProviderGroupEntry("Wikipedia"), "Wikipedia")
        ' The list is cleared first so the save holds exactly these two groups, each keyed by its
        ' name. Adding a duplicate key to the collection would throw.
        Globals.MyProviderGroups.Clear()
        Globals.MyProviderGroups.Add(pgMeta, pgMeta.Name)
        Globals.MyProviderGroups.Add(pgWeb, pgWeb.Name)
        Data.SaveMyProviderGroups()

        ' Reloading from the saved file must give back each group's category, description and
        ' sites in the order they were added.
        Data.LoadMyProviderGroups()

        Assert.Equal(2, Globals.MyProviderGroups.Count)
        Dim pgLoaded As ProviderGroup = FindProviderGroup("Origami Sites", Globals.MyProviderGroups)
        Assert.Equal("3", pgLoaded.Category)
        Assert.Equal("Paper folding", pgLoaded.Desc)
        Assert.Equal({"Wikipedia"}, pgLoaded.Providers.Cast(Of ProviderGroupEntry)().Select(Function(pge) pge.ProviderName))
        Assert.Equal({"Google", "Yahoo"}, FindProviderGroup("Chess Meta", Globals.MyProviderGroups).Providers.Cast(Of ProviderGroupEntry)().Select(Function(pge) pge.ProviderName))
    End Sub

    <Fact>
    Public Sub GroupEditorTestSearchOpensTheSelectedSiteInTheDefaultBrowser()
        Dim sFolder As String = ProgramFolder("groupedit")
        UseRecordingBrowser(sFolder)
        Globals.AccessList = ""
        Dim frm As frmSearchGroup = Global.SelvaDor.My.MyProject.Forms.frmSearchGroup
        ' New Group: the editor opens on the new group, with source groups of all owners and
        ' categories.
        Data.ShowCategories(frm.tscCategories)
        frm.ShowProviderGroup(New ProviderGroup("Origami Sites", "3", ""))
        ' bInitializing is cleared for the body and restored in Finally, so the shared flag is
        ' reset even if an assertion fails.
        Dim bSaved As Boolean = Globals.bInitializing
        Globals.bInitializing = False
        Try
            ' The list gets its window first: Mono keeps a ListView's selection only then.
            Dim hList As IntPtr = frm.lvwAvailable.Handle
            ' Choosing the first owner fills lvwAvailable with a selected site. SelectedItems(0)
            ' throws if nothing ended up selected.
            frm.tscOwner.SelectedIndex = 0
            Dim pSite As Provider = frm.lvwAvailable.SelectedItems(0).Tag
            frm.cboTarget.Text = "origami"

            Click(frm, "btnFind_Click")

            ' Exactly one URL is expected: the selected site with "origami" as the target.
            Assert.Equal({Search.PrepURL(pSite.StartURL, "origami", pSite)}, OpenedURLs(sFolder, 1))

            ' Added, the site is no longer available, also when the source group is shown again.
            Click(frm, "btnAddProvider_Click")
            ' Rerunning the source-group handler refills the available list. The added site must
            ' still be left out of it.
            Click(frm, "tscGroups_SelectedIndexChanged")
            Assert.Contains(pSite.Name, frm.lvwIncluded.Items.Cast(Of ListViewItem)().Select(Function(lviSite) lviSite.Text))
            Assert.DoesNotContain(pSite.Name, frm.lvwAvailable.Items.Cast(Of ListViewItem)().Select(Function(lviSite) lviSite.Text))
        Finally
            Globals.bInitializing = bSaved
        End Try
    End Sub

    <Fact>
    Public Sub QuickListManagerListsGroupsAndProvidersAndOffersTheOtherGroupsWithDescriptions()
        ProgramFolder("quicklist")
        Globals.AccessList = ""
        Dim pgQuick As New ProviderGroup("Quick Search", "1", "Three large engines")
        Globals.MyProviderGroups.Clear()
        Globals.MyProviderGroups.Add(pgQuick, pgQuick.Name)
        Globals.MyProviderGroups.Add(New ProviderGroup("Look It Up", "3", "Reference sites"), "Look It Up")
        ' The quick list as LoadQuickList restores it: a group and a provider.
        With Global.SelvaDor.My.MyProject.Forms.frmMiniFind.cboQuickList.Items
            .Clear()
            .Add(pgQuick)
            .Add(Globals.BaseProviders("Wikipedia"))
        End With
        Dim frm As frmQuickList = Global.SelvaDor.My.MyProject.Forms.frmQuickList
        Data.ShowCategories(frm.tscCategories)

        ' ShowQuickList copies those two entries as they are. ShowGroups lists only groups not
        ' already on the quick list, with each group's description in column 1. Here "Quick
        ' Search" is on the list, so only "Look It Up|Reference sites" remains.
        frm.ShowQuickList()
        frm.ShowGroups()

        Assert.Equal({pgQuick, Globals.BaseProviders("Wikipedia")}, frm.lstQuickList.Items.Cast(Of Object)())
        Assert.Equal({"Look It Up|Reference sites"}, frm.lvwGroups.Items.Cast(Of ListViewItem)().Select(Function(lvi) lvi.Text & "|" & lvi.SubItems(1).Text))
    End Sub

    <Fact>
    Public Sub QuickListManagerShiftsEverySelectedEntryOnePlace()
        Dim frm As frmQuickList = Global.SelvaDor.My.MyProject.Forms.frmQuickList
        ' The handle is created before selecting, for the same Mono reason given in the group
        ' editor test.
        Dim hList As IntPtr = frm.lstQuickList.Handle
        With frm.lstQuickList
            .Items.Clear()
            .Items.AddRange(New Object() {"Quick Search", "Look It Up", "Watch", "Headlines"})
            .SetSelected(1, True)
            .SetSelected(2, True)

            ' Items 1 and 2 each move up one place and "Quick Search" drops below them. The result
            ' is Look It Up, Watch, Quick Search, Headlines.
            Click(frm, "btnShiftUp_Click")

            Assert.Equal({"Look It Up", "Watch", "Quick Search", "Headlines"}, .Items.Cast(Of String)())
            .ClearSelected()
            .SetSelected(0, True)
            .SetSelected(1, True)

            ' Now items 0 and 1, Look It Up and Watch, each move down one place and "Quick Search"
            ' rises to the top. This restores the starting order.
            Click(frm, "btnShiftDown_Click")

            Assert.Equal({"Quick Search", "Look It Up", "Watch", "Headlines"}, .Items.Cast(Of String)())
        End With
    End Sub

    <Fact>
    Public Sub FormSearchOpensTheChosenSitesWithTheFieldsFilledAndKeepsTheFieldHistory()
        Dim sFolder As String = ProgramFolder("forms")
        UseRecordingBrowser(sFolder)
        Dim dsForm As New DataSet
        dsForm.ReadXml(Path.Combine(Globals.sFormsPath, "Books", "Books.xml"))
        ' The form definition is read into a DataSet, converted, and stored as the current search
        ' form that frmCustom.Init builds its panel from.
        Globals.CurrentSearchForm = SearchForms.DataSetToSearchForm(dsForm)
        ' View › Search Mode › Forms › Books, Show Sites, Project Gutenberg unchecked.
        Dim frm As frmCustom = Global.SelvaDor.My.MyProject.Forms.frmCustom
        frm.Init(Globals.CurrentSearchForm)
        ' The site is found by its name in column 1. First throws if no such row exists.
        frm.lvwProviders.Items.Cast(Of ListViewItem)().First(Function(lvi) lvi.SubItems(1).Text = "Project Gutenberg").Checked = False
        SearchForms.FindControl("Title", frm.pnlForm).Text = "origami"
        SearchForms.FindControl("Subject", frm.pnlForm).Text = "paper folding"

        Click(frm, "btnSearch_Click")

        ' Only the two checked sites open, in this order. The empty Author field still appears as
        ' "author=", and spaces in values become "+".
        Assert.Equal({"http://openlibrary.org/search?title=origami&author=&subject=paper+folding",
                      "http://www.archive.org/search.php?query=origami+paper+folding"}, OpenedURLs(sFolder, 2))
        ' Each field's history follows a "#Field" line, and the value just searched sits on the
        ' next line.
        Dim sHistory() As String = File.ReadAllLines(Globals.sFormsPath & "Books\Books.mem")
        Assert.Equal("origami", sHistory(Array.IndexOf(sHistory, "#Title") + 1))
        Assert.Equal("paper folding", sHistory(Array.IndexOf(sHistory, "#Subject") + 1))
    End Sub

    <Fact>
    Public Sub HybridWebPhaseOpensTheBestRankedSitesOfTheWebGroupUpToTheWebLimit()
        Dim sFolder As String = ProgramFolder("hybrid")
        UseRecordingBrowser(sFolder)
        Dim pgWeb As New ProviderGroup("Origami Sites", "3", "")
        For Each sSite As String In {"Wikipedia", "Amazon", "YouTube", "IMDb"}
            pgWeb.Providers.Add(New ProviderGroupEntry(sSite), sSite)
        Next
        Globals.MyProviderGroups.Clear()
        Globals.MyProviderGroups.Add(pgWeb, pgWeb.Name)
        ' The meta phase's results as the parsers give them, ranked: sites of the web group among
        ' others.
        Globals.CurrentSearchEntry.Init(True, "Quick Search", "origami")
        Data.MakeDataViews(Globals.CurrentSearchEntry.MetaResults)
        Dim pGoogle As Provider = Globals.BaseProviders("Google")
        Data.AddLink(Globals.CurrentSearchEntry.MetaResults, pGoogle, "Origami Crane Instructions", "", "www.paperfolding.org/crane", 10000)
        Data.AddLink(Globals.CurrentSearchEntry.MetaResults, pGoogle, "Origami Folding Videos", "", "www.youtube.com/origami-folding", 9999)
        Data.AddLink(Globals.CurrentSearchEntry.MetaResults, pGoogle, "Origami on Wikipedia", "", "en.wikipedia.org/wiki/Origami", 9998)
        Data.AddLink(Globals.CurrentSearchEntry.MetaResults, pGoogle, "Origami Paper and Kits", "", "www.amazon.com/origami-paper", 9997)
        ' frmSearchHybrid's Find: the web group, the target and the web limit.
        Globals.HybridWebGroup = pgWeb
        Globals.HybridTarget = "origami"
        Globals.HybridLimit = 2
        ' FormMode is switched to the mini window for the phase and restored in Finally.
        Dim fmSaved As Globals.FormModes = Globals.FormMode
        Globals.FormMode = Globals.FormModes.FM_MINI
        Try
            ' With HybridLimit 2, the two best ranked group sites are YouTube and Wikipedia.
            ' Amazon and IMDb are skipped, and the two open in name order: Wikipedia, then
            ' YouTube.
            MetaDocHandlers.MetaToWebPhase()

            ' The two best ranked of the group's sites, opened in name order.
            Assert.Equal({SiteURL("Wikipedia", "origami"), SiteURL("YouTube", "origami")}, OpenedURLs(sFolder, 2))
        Finally
            Globals.FormMode = fmSaved
        End Try
    End Sub

    <Fact>
    Public Sub SearchOMaticOpensAsManyDifferentRandomWebSites()
        Dim sFolder As String = ProgramFolder("searchomatic")
        UseRecordingBrowser(sFolder)
        ' Providers without a parser are the plain web sites Search-o-Matic picks from. Each is
        ' turned into its expected "origami" URL.
        Dim sWebSites() As String = Globals.BaseProviders.Cast(Of Provider)().Where(Function(p) p.Parser = Nothing).Select(Function(p) Search.PrepURL(p.StartURL, "origami", p)).ToArray()
        ' At least four candidates are needed for four different sites to be possible.
        Assert.True(sWebSites.Length >= 4)
        Dim frm As frmSearchOMatic = Global.SelvaDor.My.MyProject.Forms.frmSearchOMatic
        frm.cboTarget.Text = "origami"
        frm.updProviders.Value = 4

        Click(frm, "btnSearch_Click")

        Dim sOpened() As String = OpenedURLs(sFolder, 4)
        ' Four distinct URLs means no site was picked twice, and each must be one of the web
        ' sites.
        Assert.Equal(4, sOpened.Distinct().Count())
        Assert.All(sOpened, Sub(sURL) Assert.Contains(sURL, sWebSites))
    End Sub

End Class
