''' <summary>
''' SelvaDor's start (Globals.Init on the shipped data) and what a stop and a start keep: the user
''' config (UserData.XML), the options with their paste values (UserPref.XML), a search form's
''' definition and the Open Search dialog.
''' </summary>
Public Class SelvaDorStartTests

    ' The program's default form instances.
    Private ReadOnly Property Forms As Global.SelvaDor.My.MyProject.MyForms
        Get
            Return Global.SelvaDor.My.MyProject.Forms
        End Get
    End Property

    ' SelvaDor as it ships: the program, its libraries, its data files and Forms\, all of which the
    ' build copies beside the tests.
    Private Function CopySelvaDor() As String
        ' The program's folder comes from CodeBase, so the copy is taken from where the program
        ' assembly was loaded from.
        Dim sSource As String = Path.GetDirectoryName(New Uri(GetType(Globals).Assembly.CodeBase).LocalPath)
        Dim sFolder As String = NewFolder("selvador")
        ' Top-level files are copied first and the Forms tree after it. File.Copy without
        ' overwrite throws on an existing file, so both loops rely on NewFolder giving a folder
        ' that holds none of these names.
        For Each sFile As String In Directory.GetFiles(sSource)
            File.Copy(sFile, Path.Combine(sFolder, Path.GetFileName(sFile)))
        Next
        For Each sFile As String In Directory.GetFiles(Path.Combine(sSource, "Forms"), "*", SearchOption.AllDirectories)
            ' Cutting the source path and its separator keeps the path relative. For example,
            ' source + "/Forms/Books/Books.xml" becomes "Forms/Books/Books.xml" under sFolder.
            Dim sTarget As String = Path.Combine(sFolder, sFile.Substring(sSource.Length + 1))
            ' File.Copy does not create folders, so each sub-folder of Forms is made before its
            ' files are copied.
            Directory.CreateDirectory(Path.GetDirectoryName(sTarget))
            File.Copy(sFile, sTarget)
        Next
        Return sFolder
    End Function

    ' The program's data folder for the calls made here in the test's own process.
    Private Function UseSelvaDorFolder() As String
        Dim sFolder As String = CopySelvaDor()
        ' The trailing separator gives sAppPath the same form that NewProgramFolder gives it in
        ' the other tests.
        Globals.sAppPath = sFolder & "/"
        ' Base and user lists are both loaded, providers before groups. This lets later calls such
        ' as FindProviderGroup("Quick Search") find the shipped entries.
        Data.LoadBaseProviders()
        Data.LoadMyProviders()
        Data.LoadBaseProviderGroups()
        Data.LoadMyProviderGroups()
        Return sFolder
    End Function

    <Fact>
    Public Sub StartReachesTheEndOfInitAndRunsTheScriptNamed()
        ' Only a copy is made here, not UseSelvaDorFolder, because SelvaDor.exe runs in a process
        ' of its own and does its own loading.
        Dim sFolder As String = CopySelvaDor()
        Directory.CreateDirectory(Path.Combine(sFolder, "Scripts"))
        ' The log file is named relative to the program folder, where the test reads it back.
        ' GROUP writes the "Provider Group set to" line checked below.
        File.WriteAllText(Path.Combine(sFolder, "Scripts", "start.scr"), "LOG start.log" & vbCrLf & "GROUP Quick Search" & vbCrLf)

        ' The script runs only once Init has finished (bInitializing False); then the program exits.
        Assert.Equal(0, RunProgram(Path.Combine(sFolder, "SelvaDor.exe"), "start", 120000))

        Dim sLog As String = File.ReadAllText(Path.Combine(sFolder, "start.log"))
        Assert.Contains("Provider Group set to Quick Search", sLog)
        Assert.Contains("Script execution complete", sLog)
        ' A clean start leaves no ErrorLog.txt in the program folder.
        Assert.False(File.Exists(Path.Combine(sFolder, "ErrorLog.txt")))
    End Sub

    <Fact>
    Public Sub StopAndStartKeepListsQuickListLayoutAndMiscValues()
        ' The shipped user config is loaded first, so the save below writes it together with the
        ' values changed here.
        UseSelvaDorFolder()
        Data.LoadUserConfig()
        With Forms.frmMiniFind
            .cboSearchFor.Items.Clear()
            ' The two entries go in as solar power, rose garden. After the reload they are
            ' expected in the opposite order, with solar power still selected.
            .cboSearchFor.Items.AddRange(New Object() {"solar power", "rose garden"})
            .cboSearchFor.SelectedItem = "solar power"
            .cboQuickList.Items.Clear()
            .cboQuickList.Items.Add(FindProviderGroup("Quick Search"))
        End With
        Forms.frmScrapBook.Location = New Drawing.Point(30, 40)
        Forms.frmScrapBook.Size = New Drawing.Size(500, 400)
        Globals.SearchModeMain = Globals.SearchModes.SM_ADVANCED
        Forms.frmSelvaDor.updProviders.Value = 4
        Data.SaveUserConfig()

        ' Every saved value is cleared or changed before reloading, so each assertion can only
        ' pass through what LoadUserConfig and RestoreAllWindows bring back.
        Forms.frmMiniFind.cboSearchFor.Items.Clear()
        Forms.frmMiniFind.cboQuickList.Items.Clear()
        ' The main window's quick list was never filled here, yet after the reload it is expected
        ' to hold Quick Search as well.
        Forms.frmSelvaDor.cboQuickList.Items.Clear()
        Forms.frmScrapBook.Size = New Drawing.Size(300, 200)
        Globals.SearchModeMain = Globals.SearchModes.SM_SIMPLE
        Forms.frmSelvaDor.updProviders.Value = 2
        Data.LoadUserConfig()
        ' The scrapbook's size and location are checked only after RestoreAllWindows, which runs
        ' after the config is loaded.
        Data.RestoreAllWindows()

        With Forms.frmMiniFind
            Assert.Equal(New Object() {"rose garden", "solar power"}, .cboSearchFor.Items.Cast(Of Object).ToArray())
            Assert.Equal("solar power", .cboSearchFor.SelectedItem)
            Assert.Equal("Quick Search", CType(.cboQuickList.Items(0), ProviderGroup).Name)
        End With
        Assert.Equal("Quick Search", CType(Forms.frmSelvaDor.cboQuickList.Items(0), ProviderGroup).Name)
        Assert.Equal(New Drawing.Size(500, 400), Forms.frmScrapBook.Size)
        Assert.Equal(New Drawing.Point(30, 40), Forms.frmScrapBook.Location)
        Assert.Equal(Globals.SearchModes.SM_ADVANCED, Globals.SearchModeMain)
        ' NumericUpDown.Value is a Decimal, hence 4D.
        Assert.Equal(4D, Forms.frmSelvaDor.updProviders.Value)
    End Sub

    <Fact>
    Public Sub OptionsKeepPasteValuesAndTheCategoryAccessList()
        UseSelvaDorFolder()
        Forms.frmSelvaDor.tsbPaster.DropDownItems.Clear()
        Dim Item As New ToolStripMenuItem("Home address")
        ' The menu item's Text is the label shown, and its Tag is the text it pastes. Both must
        ' survive the save.
        Item.Tag = "1 Main Street"
        Forms.frmSelvaDor.tsbPaster.DropDownItems.Add(Item)
        Globals.AccessList = "News.Video"
        Data.SaveUserOptions()

        Forms.frmSelvaDor.tsbPaster.DropDownItems.Clear()
        Globals.AccessList = ""
        Data.LoadUserOptions()

        Assert.Equal(1, Forms.frmSelvaDor.tsbPaster.DropDownItems.Count)
        Assert.Equal("Home address", Forms.frmSelvaDor.tsbPaster.DropDownItems(0).Text)
        Assert.Equal("1 Main Street", Forms.frmSelvaDor.tsbPaster.DropDownItems(0).Tag)
        Assert.Equal("News.Video", Globals.AccessList)
    End Sub

    <Fact>
    Public Sub ShippedSearchFormHasItsPaneAndFields()
        Dim sFolder As String = CopySelvaDor()
        Dim ds As New DataSet
        ds.ReadXml(Path.Combine(sFolder, "Forms", "Books", "Books.xml"))
        Dim Form As SearchForm = SearchForms.DataSetToSearchForm(ds)
        Dim Host As New Panel

        ' Building the form into Host is what lets FindControl find its fields below.
        SearchForms.CreateInternalSearchForm(Form, Host, New Panel)

        Assert.Equal("Books", Form.Name)
        Dim Pane As SearchForms.Pane = Form.Panes(1)
        Assert.Equal(New Drawing.Point(384, 8), Pane.FindLoc)
        Assert.Equal(3, Pane.FieldLabels.Count)
        Assert.Equal(New String() {"Title", "Author", "Subject"}, Pane.Fields.Cast(Of SearchForms.Field).Select(Function(f) f.Name).ToArray())
        For Each sField As String In New String() {"Title", "Author", "Subject"}
            Assert.IsType(Of ComboBox)(SearchForms.FindControl(sField, Host))
        Next
    End Sub

    <Fact>
    Public Sub OpenSearchReturnsTheChosenSearch()
        Dim sFolder As String = UseSelvaDorFolder()
        Dim sSearches As String = Path.Combine(sFolder, "Searches")
        Directory.CreateDirectory(sSearches)
        ' Both files are the same sample under two names, so the dialog's choice can only be
        ' checked by name and path.
        File.Copy(Path.Combine(sFolder, "WebSample.xml"), Path.Combine(sSearches, "Roses.xml"))
        File.Copy(Path.Combine(sFolder, "WebSample.xml"), Path.Combine(sSearches, "Tulips.xml"))

        Dim frm As frmOpenSearch = Forms.frmOpenSearch
        ' The folder tree is filled before Init, which sets up the dialog from it.
        Globals.ListSearchFolders(sSearches, frm.tvwFolders)
        frm.Init(False, False, Nothing)
        ' The user picks Tulips in the dialog and clicks Open.
        Dim OnShown As EventHandler = Sub()
                                          ' ShowDialog blocks until the dialog closes, so the pick
                                          ' and the Open click run from Shown, inside the dialog's
                                          ' own message loop.
                                          frm.lvwSearches.Items.Cast(Of ListViewItem).First(Function(lvi) lvi.Text = "Tulips").Selected = True
                                          frm.btnOK.PerformClick()
                                      End Sub
        AddHandler frm.Shown, OnShown
        Dim Result As DialogResult = frm.ShowDialog()
        ' The handler is removed because frmOpenSearch is the shared default instance. Left
        ' attached, it would click Open on any later show.
        RemoveHandler frm.Shown, OnShown

        Assert.Equal(DialogResult.OK, Result)
        Assert.Equal("Tulips", frm.lvwSearches.SelectedItems(0).Text)
        ' Each list item's Tag holds the full path of its search file.
        Assert.Equal(Path.Combine(sSearches, "Tulips.xml"), frm.lvwSearches.SelectedItems(0).Tag)
        ' The second column shows the provider group saved in the file, the same for both copies.
        Assert.Equal("Top Engines", frm.lvwSearches.SelectedItems(0).SubItems(1).Text)
    End Sub

End Class
