Partial Public Class frmMiniFind
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMiniFind))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.pnlAdvancedMenu = New System.Windows.Forms.Panel
        Me.mnuAdvanced = New System.Windows.Forms.ToolStrip
        Me.tsbFindWords = New System.Windows.Forms.ToolStripButton
        Me.tsbFilterResults = New System.Windows.Forms.ToolStripButton
        Me.tsbMoreFilters = New System.Windows.Forms.ToolStripButton
        Me.pnlMenu = New System.Windows.Forms.Panel
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmExport = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCheckForUpdates = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRegisterSelvaDor = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmVisitSelvaDorSoftware = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmView = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSearchMode = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSearchModeSimple = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSearchModeAdvanced = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSearchModeHybrid = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSearchOMatic = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSearchForms = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmResults = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmResultsExplorer = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmResultsFireFox = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmResultsOpera = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmResultsFlock = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmResultsChrome = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmResultsUser = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmMainMode = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmScrapBook = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmTools = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSiteRank = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmScriptBuilder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSetPageSizes = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmGroupList = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlTopRight = New System.Windows.Forms.Panel
        Me.tsTopRight = New System.Windows.Forms.ToolStrip
        Me.tsbExit = New System.Windows.Forms.ToolStripButton
        Me.pbTop = New System.Windows.Forms.PictureBox
        Me.cmsQuickList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmShowDropList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmGroupMembersQ = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditGroupQ = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmNewGroupQ = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDeleteGroupQ = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmRemoveFromQuickList = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmManageQuickListQ = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.lblProvidersCover = New System.Windows.Forms.Label
        Me.pnlProviderButton = New System.Windows.Forms.Panel
        Me.btnProviders = New System.Windows.Forms.Button
        Me.cboQuickList = New System.Windows.Forms.ComboBox
        Me.pnlToolstripBottom = New System.Windows.Forms.Panel
        Me.tsUser = New System.Windows.Forms.ToolStrip
        Me.tsbUser1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.pnlSearchButton = New System.Windows.Forms.Panel
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pbBottom = New System.Windows.Forms.PictureBox
        Me.cmsSearchButton = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmEditSearchButton = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlCenter = New System.Windows.Forms.Panel
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.pnlProgress = New System.Windows.Forms.Panel
        Me.btnStopSearch = New System.Windows.Forms.Button
        Me.lblSearching = New System.Windows.Forms.Label
        Me.pnlAdvancedLabel = New System.Windows.Forms.Panel
        Me.lblAdvanced = New System.Windows.Forms.Label
        Me.cboSearchFor = New System.Windows.Forms.ComboBox
        Me.cmsTargets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveTarget = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearTargets = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditTargets = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlAdvanced = New System.Windows.Forms.Panel
        Me.pnlFind = New System.Windows.Forms.Panel
        Me.cboNotWords = New System.Windows.Forms.ComboBox
        Me.cmsAdvanced = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveAdv = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearAdv = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditAdv = New System.Windows.Forms.ToolStripMenuItem
        Me.cboAnyWords = New System.Windows.Forms.ComboBox
        Me.cboExactPhrase = New System.Windows.Forms.ComboBox
        Me.cboAllWords = New System.Windows.Forms.ComboBox
        Me.lblExactPhrase = New System.Windows.Forms.Label
        Me.lblAnyWords = New System.Windows.Forms.Label
        Me.lblNotWords = New System.Windows.Forms.Label
        Me.lblAllWords = New System.Windows.Forms.Label
        Me.pnlFilters = New System.Windows.Forms.Panel
        Me.cboContent = New System.Windows.Forms.ComboBox
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.cboAge = New System.Windows.Forms.ComboBox
        Me.lblAge = New System.Windows.Forms.Label
        Me.cboRegion = New System.Windows.Forms.ComboBox
        Me.lblRegion = New System.Windows.Forms.Label
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.lblContent = New System.Windows.Forms.Label
        Me.pnlMoreFilters = New System.Windows.Forms.Panel
        Me.cboLinksTo = New System.Windows.Forms.ComboBox
        Me.lblDomain = New System.Windows.Forms.Label
        Me.cboFormat = New System.Windows.Forms.ComboBox
        Me.lblFormat = New System.Windows.Forms.Label
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.cboDomain = New System.Windows.Forms.ComboBox
        Me.lblLinksTo = New System.Windows.Forms.Label
        Me.pnlProviders = New System.Windows.Forms.Panel
        Me.lvwGroups = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.cmsDropList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmShowQuickListD = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmGroupMembersD = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditGroupD = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAddGroupD = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDeleteGroupD = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAddToQuickList = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmManageQuicklistD = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlProviderFilter = New System.Windows.Forms.Panel
        Me.pnlProviderFilterLeft = New System.Windows.Forms.Panel
        Me.tsProviders = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tscCategories = New System.Windows.Forms.ToolStripComboBox
        Me.pbProviderFilter = New System.Windows.Forms.PictureBox
        Me.tmrFirstFocus = New System.Windows.Forms.Timer(Me.components)
        Me.tmrGroup = New System.Windows.Forms.Timer(Me.components)
        Me.tmrTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoComplete = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTop.SuspendLayout()
        Me.pnlAdvancedMenu.SuspendLayout()
        Me.mnuAdvanced.SuspendLayout()
        Me.pnlMenu.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.pnlTopRight.SuspendLayout()
        Me.tsTopRight.SuspendLayout()
        CType(Me.pbTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsQuickList.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlProviderButton.SuspendLayout()
        Me.pnlToolstripBottom.SuspendLayout()
        Me.tsUser.SuspendLayout()
        Me.pnlSearchButton.SuspendLayout()
        CType(Me.pbBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsSearchButton.SuspendLayout()
        Me.pnlCenter.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        Me.pnlAdvancedLabel.SuspendLayout()
        Me.cmsTargets.SuspendLayout()
        Me.pnlAdvanced.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        Me.cmsAdvanced.SuspendLayout()
        Me.pnlFilters.SuspendLayout()
        Me.pnlMoreFilters.SuspendLayout()
        Me.pnlProviders.SuspendLayout()
        Me.cmsDropList.SuspendLayout()
        Me.pnlProviderFilter.SuspendLayout()
        Me.pnlProviderFilterLeft.SuspendLayout()
        Me.tsProviders.SuspendLayout()
        CType(Me.pbProviderFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.pnlAdvancedMenu)
        Me.pnlTop.Controls.Add(Me.pnlMenu)
        Me.pnlTop.Controls.Add(Me.pnlTopRight)
        Me.pnlTop.Controls.Add(Me.pbTop)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(320, 28)
        Me.pnlTop.TabIndex = 3
        '
        'pnlAdvancedMenu
        '
        Me.pnlAdvancedMenu.Controls.Add(Me.mnuAdvanced)
        Me.pnlAdvancedMenu.Location = New System.Drawing.Point(3, 1)
        Me.pnlAdvancedMenu.Name = "pnlAdvancedMenu"
        Me.pnlAdvancedMenu.Size = New System.Drawing.Size(213, 24)
        Me.pnlAdvancedMenu.TabIndex = 27
        Me.pnlAdvancedMenu.Visible = False
        '
        'mnuAdvanced
        '
        Me.mnuAdvanced.AutoSize = False
        Me.mnuAdvanced.BackgroundImage = My.Resources.Resources.blank
        Me.mnuAdvanced.Dock = System.Windows.Forms.DockStyle.None
        Me.mnuAdvanced.GripMargin = New System.Windows.Forms.Padding(0)
        Me.mnuAdvanced.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.mnuAdvanced.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFindWords, Me.tsbFilterResults, Me.tsbMoreFilters})
        Me.mnuAdvanced.Location = New System.Drawing.Point(-1, 0)
        Me.mnuAdvanced.Name = "mnuAdvanced"
        Me.mnuAdvanced.Size = New System.Drawing.Size(258, 28)
        Me.mnuAdvanced.TabIndex = 26
        '
        'tsbFindWords
        '
        Me.tsbFindWords.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbFindWords.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbFindWords.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFindWords.Name = "tsbFindWords"
        Me.tsbFindWords.Size = New System.Drawing.Size(73, 25)
        Me.tsbFindWords.Text = "Find Words"
        '
        'tsbFilterResults
        '
        Me.tsbFilterResults.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbFilterResults.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbFilterResults.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFilterResults.Name = "tsbFilterResults"
        Me.tsbFilterResults.Size = New System.Drawing.Size(73, 25)
        Me.tsbFilterResults.Text = "Filter Results"
        '
        'tsbMoreFilters
        '
        Me.tsbMoreFilters.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbMoreFilters.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsbMoreFilters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbMoreFilters.Name = "tsbMoreFilters"
        Me.tsbMoreFilters.Size = New System.Drawing.Size(67, 25)
        Me.tsbMoreFilters.Text = "More Filters"
        '
        'pnlMenu
        '
        Me.pnlMenu.Controls.Add(Me.mnuMain)
        Me.pnlMenu.Location = New System.Drawing.Point(3, 1)
        Me.pnlMenu.Name = "pnlMenu"
        Me.pnlMenu.Size = New System.Drawing.Size(109, 25)
        Me.pnlMenu.TabIndex = 7
        '
        'mnuMain
        '
        Me.mnuMain.AutoSize = False
        Me.mnuMain.BackgroundImage = My.Resources.Resources.blank
        Me.mnuMain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.mnuMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mnuMain.GripMargin = New System.Windows.Forms.Padding(0)
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmView, Me.tsmTools, Me.tsmGroupList})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(109, 25)
        Me.mnuMain.TabIndex = 1
        Me.mnuMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpenSearch, Me.tsmSaveSearch, Me.Sep1, Me.tsmExport, Me.Sep2, Me.tsmHelp, Me.tsmAbout, Me.tsmCheckForUpdates, Me.tsmRegisterSelvaDor, Me.tsmVisitSelvaDorSoftware, Me.Sep3, Me.tsmExit})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.tsmFile.Size = New System.Drawing.Size(29, 21)
        Me.tsmFile.Text = "File"
        '
        'tsmOpenSearch
        '
        Me.tsmOpenSearch.Name = "tsmOpenSearch"
        Me.tsmOpenSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpenSearch.Size = New System.Drawing.Size(198, 22)
        Me.tsmOpenSearch.Text = "&Open Search"
        '
        'tsmSaveSearch
        '
        Me.tsmSaveSearch.Name = "tsmSaveSearch"
        Me.tsmSaveSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSaveSearch.Size = New System.Drawing.Size(198, 22)
        Me.tsmSaveSearch.Text = "&Save Search"
        '
        'Sep1
        '
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(195, 6)
        '
        'tsmExport
        '
        Me.tsmExport.Name = "tsmExport"
        Me.tsmExport.Size = New System.Drawing.Size(198, 22)
        Me.tsmExport.Text = "&Export Results..."
        '
        'Sep2
        '
        Me.Sep2.Name = "Sep2"
        Me.Sep2.Size = New System.Drawing.Size(195, 6)
        '
        'tsmHelp
        '
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsmHelp.Size = New System.Drawing.Size(198, 22)
        Me.tsmHelp.Text = "&Help"
        '
        'tsmAbout
        '
        Me.tsmAbout.Name = "tsmAbout"
        Me.tsmAbout.Size = New System.Drawing.Size(198, 22)
        Me.tsmAbout.Text = "&About..."
        '
        'tsmCheckForUpdates
        '
        Me.tsmCheckForUpdates.Name = "tsmCheckForUpdates"
        Me.tsmCheckForUpdates.Size = New System.Drawing.Size(198, 22)
        Me.tsmCheckForUpdates.Text = "Check For &Updates..."
        '
        'tsmRegisterSelvaDor
        '
        Me.tsmRegisterSelvaDor.Name = "tsmRegisterSelvaDor"
        Me.tsmRegisterSelvaDor.Size = New System.Drawing.Size(198, 22)
        Me.tsmRegisterSelvaDor.Text = "Register SelvaDor"
        '
        'tsmVisitSelvaDorSoftware
        '
        Me.tsmVisitSelvaDorSoftware.Name = "tsmVisitSelvaDorSoftware"
        Me.tsmVisitSelvaDorSoftware.Size = New System.Drawing.Size(198, 22)
        Me.tsmVisitSelvaDorSoftware.Text = "Visit SelvaDor Software"
        '
        'Sep3
        '
        Me.Sep3.Name = "Sep3"
        Me.Sep3.Size = New System.Drawing.Size(195, 6)
        '
        'tsmExit
        '
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.Size = New System.Drawing.Size(198, 22)
        Me.tsmExit.Text = "E&xit"
        '
        'tsmView
        '
        Me.tsmView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSearchMode, Me.tsmResults, Me.tsmScrapBook, Me.ToolStripSeparator4, Me.tsmMainMode})
        Me.tsmView.Name = "tsmView"
        Me.tsmView.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.tsmView.Size = New System.Drawing.Size(35, 21)
        Me.tsmView.Text = "View"
        '
        'tsmSearchMode
        '
        Me.tsmSearchMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSearchModeSimple, Me.tsmSearchModeAdvanced, Me.tsmSearchModeHybrid, Me.tsmSearchOMatic, Me.tsmSearchForms})
        Me.tsmSearchMode.Name = "tsmSearchMode"
        Me.tsmSearchMode.Size = New System.Drawing.Size(198, 22)
        Me.tsmSearchMode.Text = "&Search Mode"
        '
        'tsmSearchModeSimple
        '
        Me.tsmSearchModeSimple.Name = "tsmSearchModeSimple"
        Me.tsmSearchModeSimple.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.tsmSearchModeSimple.Size = New System.Drawing.Size(172, 22)
        Me.tsmSearchModeSimple.Text = "&Simple"
        '
        'tsmSearchModeAdvanced
        '
        Me.tsmSearchModeAdvanced.Name = "tsmSearchModeAdvanced"
        Me.tsmSearchModeAdvanced.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.tsmSearchModeAdvanced.Size = New System.Drawing.Size(172, 22)
        Me.tsmSearchModeAdvanced.Text = "&Advanced"
        '
        'tsmSearchModeHybrid
        '
        Me.tsmSearchModeHybrid.Name = "tsmSearchModeHybrid"
        Me.tsmSearchModeHybrid.Size = New System.Drawing.Size(172, 22)
        Me.tsmSearchModeHybrid.Text = "&Hybrid"
        '
        'tsmSearchOMatic
        '
        Me.tsmSearchOMatic.Name = "tsmSearchOMatic"
        Me.tsmSearchOMatic.Size = New System.Drawing.Size(172, 22)
        Me.tsmSearchOMatic.Text = "Search-o-&Matic!"
        '
        'tsmSearchForms
        '
        Me.tsmSearchForms.Name = "tsmSearchForms"
        Me.tsmSearchForms.Size = New System.Drawing.Size(172, 22)
        Me.tsmSearchForms.Text = "&Forms"
        '
        'tsmResults
        '
        Me.tsmResults.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmResultsExplorer, Me.tsmResultsFireFox, Me.tsmResultsOpera, Me.tsmResultsFlock, Me.tsmResultsChrome, Me.tsmResultsUser})
        Me.tsmResults.Name = "tsmResults"
        Me.tsmResults.Size = New System.Drawing.Size(198, 22)
        Me.tsmResults.Text = "Search &Results"
        '
        'tsmResultsExplorer
        '
        Me.tsmResultsExplorer.Name = "tsmResultsExplorer"
        Me.tsmResultsExplorer.Size = New System.Drawing.Size(168, 22)
        Me.tsmResultsExplorer.Text = "Internet &Explorer"
        '
        'tsmResultsFireFox
        '
        Me.tsmResultsFireFox.Name = "tsmResultsFireFox"
        Me.tsmResultsFireFox.Size = New System.Drawing.Size(168, 22)
        Me.tsmResultsFireFox.Text = "&FireFox"
        '
        'tsmResultsOpera
        '
        Me.tsmResultsOpera.Name = "tsmResultsOpera"
        Me.tsmResultsOpera.Size = New System.Drawing.Size(168, 22)
        Me.tsmResultsOpera.Text = "&Opera"
        '
        'tsmResultsFlock
        '
        Me.tsmResultsFlock.Name = "tsmResultsFlock"
        Me.tsmResultsFlock.Size = New System.Drawing.Size(168, 22)
        Me.tsmResultsFlock.Text = "Floc&k"
        '
        'tsmResultsChrome
        '
        Me.tsmResultsChrome.Name = "tsmResultsChrome"
        Me.tsmResultsChrome.Size = New System.Drawing.Size(168, 22)
        Me.tsmResultsChrome.Text = "&Chrome"
        '
        'tsmResultsUser
        '
        Me.tsmResultsUser.Name = "tsmResultsUser"
        Me.tsmResultsUser.Size = New System.Drawing.Size(168, 22)
        Me.tsmResultsUser.Text = "User"
        Me.tsmResultsUser.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(195, 6)
        '
        'tsmMainMode
        '
        Me.tsmMainMode.Name = "tsmMainMode"
        Me.tsmMainMode.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.tsmMainMode.Size = New System.Drawing.Size(198, 22)
        Me.tsmMainMode.Text = "Standard &Mode"
        '
        'tsmScrapBook
        '
        Me.tsmScrapBook.Name = "tsmScrapBook"
        Me.tsmScrapBook.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.tsmScrapBook.Size = New System.Drawing.Size(198, 22)
        Me.tsmScrapBook.Text = "Scrap&Book"
        '
        'tsmTools
        '
        Me.tsmTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSiteRank, Me.tsmScriptBuilder, Me.ToolStripSeparator1, Me.tsmOptions, Me.tsmSetPageSizes})
        Me.tsmTools.Name = "tsmTools"
        Me.tsmTools.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.tsmTools.Size = New System.Drawing.Size(38, 21)
        Me.tsmTools.Text = "Tools"
        '
        'tsmSiteRank
        '
        Me.tsmSiteRank.Name = "tsmSiteRank"
        Me.tsmSiteRank.Size = New System.Drawing.Size(161, 22)
        Me.tsmSiteRank.Text = "Site &Rankings..."
        '
        'tsmScriptBuilder
        '
        Me.tsmScriptBuilder.Name = "tsmScriptBuilder"
        Me.tsmScriptBuilder.Size = New System.Drawing.Size(161, 22)
        Me.tsmScriptBuilder.Text = "&Script Builder..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(158, 6)
        '
        'tsmOptions
        '
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(161, 22)
        Me.tsmOptions.Text = "&Options..."
        '
        'tsmSetPageSizes
        '
        Me.tsmSetPageSizes.Name = "tsmSetPageSizes"
        Me.tsmSetPageSizes.Size = New System.Drawing.Size(161, 22)
        Me.tsmSetPageSizes.Text = "Set Page Sizes"
        '
        'tsmGroupList
        '
        Me.tsmGroupList.Name = "tsmGroupList"
        Me.tsmGroupList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.tsmGroupList.Size = New System.Drawing.Size(67, 21)
        Me.tsmGroupList.Text = "&Group List"
        '
        'pnlTopRight
        '
        Me.pnlTopRight.Controls.Add(Me.tsTopRight)
        Me.pnlTopRight.Location = New System.Drawing.Point(295, 1)
        Me.pnlTopRight.Name = "pnlTopRight"
        Me.pnlTopRight.Size = New System.Drawing.Size(22, 25)
        Me.pnlTopRight.TabIndex = 6
        '
        'tsTopRight
        '
        Me.tsTopRight.AutoSize = False
        Me.tsTopRight.BackgroundImage = My.Resources.Resources.blank
        Me.tsTopRight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tsTopRight.CanOverflow = False
        Me.tsTopRight.Dock = System.Windows.Forms.DockStyle.None
        Me.tsTopRight.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tsTopRight.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsTopRight.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbExit})
        Me.tsTopRight.Location = New System.Drawing.Point(0, 0)
        Me.tsTopRight.Name = "tsTopRight"
        Me.tsTopRight.Padding = New System.Windows.Forms.Padding(0)
        Me.tsTopRight.Size = New System.Drawing.Size(23, 28)
        Me.tsTopRight.TabIndex = 4
        '
        'tsbExit
        '
        Me.tsbExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbExit.Image = CType(resources.GetObject("tsbExit.Image"), System.Drawing.Image)
        Me.tsbExit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExit.Name = "tsbExit"
        Me.tsbExit.Size = New System.Drawing.Size(23, 25)
        Me.tsbExit.Text = "ToolStripButton3"
        '
        'pbTop
        '
        Me.pbTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbTop.Location = New System.Drawing.Point(0, 0)
        Me.pbTop.Name = "pbTop"
        Me.pbTop.Size = New System.Drawing.Size(320, 28)
        Me.pbTop.TabIndex = 0
        Me.pbTop.TabStop = False
        '
        'cmsQuickList
        '
        Me.cmsQuickList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowDropList, Me.ToolStripMenuItem3, Me.tsmGroupMembersQ, Me.tsmEditGroupQ, Me.tsmNewGroupQ, Me.tsmDeleteGroupQ, Me.ToolStripMenuItem4, Me.tsmRemoveFromQuickList, Me.tsmManageQuickListQ})
        Me.cmsQuickList.Name = "cmsProviders"
        Me.cmsQuickList.Size = New System.Drawing.Size(181, 170)
        '
        'tsmShowDropList
        '
        Me.tsmShowDropList.Name = "tsmShowDropList"
        Me.tsmShowDropList.Size = New System.Drawing.Size(180, 22)
        Me.tsmShowDropList.Text = "Show Full List"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(177, 6)
        '
        'tsmGroupMembersQ
        '
        Me.tsmGroupMembersQ.Name = "tsmGroupMembersQ"
        Me.tsmGroupMembersQ.Size = New System.Drawing.Size(180, 22)
        Me.tsmGroupMembersQ.Text = "Group Members..."
        '
        'tsmEditGroupQ
        '
        Me.tsmEditGroupQ.Name = "tsmEditGroupQ"
        Me.tsmEditGroupQ.Size = New System.Drawing.Size(180, 22)
        Me.tsmEditGroupQ.Text = "Edit Group..."
        '
        'tsmNewGroupQ
        '
        Me.tsmNewGroupQ.Name = "tsmNewGroupQ"
        Me.tsmNewGroupQ.Size = New System.Drawing.Size(180, 22)
        Me.tsmNewGroupQ.Text = "New Group..."
        '
        'tsmDeleteGroupQ
        '
        Me.tsmDeleteGroupQ.Name = "tsmDeleteGroupQ"
        Me.tsmDeleteGroupQ.Size = New System.Drawing.Size(180, 22)
        Me.tsmDeleteGroupQ.Text = "Delete Group"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(177, 6)
        '
        'tsmRemoveFromQuickList
        '
        Me.tsmRemoveFromQuickList.Name = "tsmRemoveFromQuickList"
        Me.tsmRemoveFromQuickList.Size = New System.Drawing.Size(180, 22)
        Me.tsmRemoveFromQuickList.Text = "Remove Entry"
        '
        'tsmManageQuickListQ
        '
        Me.tsmManageQuickListQ.Name = "tsmManageQuickListQ"
        Me.tsmManageQuickListQ.Size = New System.Drawing.Size(180, 22)
        Me.tsmManageQuickListQ.Text = "Manage QuickList..."
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.lblProvidersCover)
        Me.pnlBottom.Controls.Add(Me.pnlProviderButton)
        Me.pnlBottom.Controls.Add(Me.cboQuickList)
        Me.pnlBottom.Controls.Add(Me.pnlToolstripBottom)
        Me.pnlBottom.Controls.Add(Me.pnlSearchButton)
        Me.pnlBottom.Controls.Add(Me.pbBottom)
        Me.pnlBottom.Location = New System.Drawing.Point(0, 67)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(320, 28)
        Me.pnlBottom.TabIndex = 5
        '
        'lblProvidersCover
        '
        Me.lblProvidersCover.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblProvidersCover.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProvidersCover.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvidersCover.Location = New System.Drawing.Point(47, 3)
        Me.lblProvidersCover.Name = "lblProvidersCover"
        Me.lblProvidersCover.Size = New System.Drawing.Size(210, 21)
        Me.lblProvidersCover.TabIndex = 9
        Me.lblProvidersCover.Text = "Select search provider below"
        Me.lblProvidersCover.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblProvidersCover.Visible = False
        '
        'pnlProviderButton
        '
        Me.pnlProviderButton.BackColor = System.Drawing.Color.SteelBlue
        Me.pnlProviderButton.Controls.Add(Me.btnProviders)
        Me.pnlProviderButton.Location = New System.Drawing.Point(30, 1)
        Me.pnlProviderButton.Name = "pnlProviderButton"
        Me.pnlProviderButton.Size = New System.Drawing.Size(18, 24)
        Me.pnlProviderButton.TabIndex = 8
        '
        'btnProviders
        '
        Me.btnProviders.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnProviders.BackgroundImage = My.Resources.Resources.blank
        Me.btnProviders.Font = New System.Drawing.Font("Wingdings", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnProviders.Location = New System.Drawing.Point(0, 0)
        Me.btnProviders.Name = "btnProviders"
        Me.btnProviders.Size = New System.Drawing.Size(18, 24)
        Me.btnProviders.TabIndex = 7
        Me.btnProviders.Text = "Ú"
        Me.btnProviders.UseVisualStyleBackColor = False
        '
        'cboQuickList
        '
        Me.cboQuickList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboQuickList.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboQuickList.ContextMenuStrip = Me.cmsQuickList
        Me.cboQuickList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuickList.DropDownWidth = 274
        Me.cboQuickList.FormattingEnabled = True
        Me.cboQuickList.Location = New System.Drawing.Point(46, 3)
        Me.cboQuickList.Name = "cboQuickList"
        Me.cboQuickList.Size = New System.Drawing.Size(211, 21)
        Me.cboQuickList.TabIndex = 5
        '
        'pnlToolstripBottom
        '
        Me.pnlToolstripBottom.Controls.Add(Me.tsUser)
        Me.pnlToolstripBottom.Location = New System.Drawing.Point(4, 1)
        Me.pnlToolstripBottom.Name = "pnlToolstripBottom"
        Me.pnlToolstripBottom.Size = New System.Drawing.Size(94, 24)
        Me.pnlToolstripBottom.TabIndex = 7
        '
        'tsUser
        '
        Me.tsUser.AutoSize = False
        Me.tsUser.BackgroundImage = My.Resources.Resources.blank
        Me.tsUser.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tsUser.CanOverflow = False
        Me.tsUser.Dock = System.Windows.Forms.DockStyle.None
        Me.tsUser.GripMargin = New System.Windows.Forms.Padding(0)
        Me.tsUser.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsUser.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbUser1})
        Me.tsUser.Location = New System.Drawing.Point(-6, -1)
        Me.tsUser.Name = "tsUser"
        Me.tsUser.Padding = New System.Windows.Forms.Padding(0)
        Me.tsUser.Size = New System.Drawing.Size(102, 28)
        Me.tsUser.TabIndex = 8
        '
        'tsbUser1
        '
        Me.tsbUser1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbUser1.Image = My.Resources.Resources.Lightning
        Me.tsbUser1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUser1.Margin = New System.Windows.Forms.Padding(8, 1, 0, 2)
        Me.tsbUser1.Name = "tsbUser1"
        Me.tsbUser1.ShowDropDownArrow = False
        Me.tsbUser1.Size = New System.Drawing.Size(20, 25)
        '
        'pnlSearchButton
        '
        Me.pnlSearchButton.BackColor = System.Drawing.Color.SteelBlue
        Me.pnlSearchButton.Controls.Add(Me.btnSearch)
        Me.pnlSearchButton.Location = New System.Drawing.Point(262, 0)
        Me.pnlSearchButton.Name = "pnlSearchButton"
        Me.pnlSearchButton.Size = New System.Drawing.Size(56, 26)
        Me.pnlSearchButton.TabIndex = 6
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = My.Resources.Resources.blank
        Me.btnSearch.Font = New System.Drawing.Font("Baskerville Old Face", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(0, 0)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(56, 28)
        Me.btnSearch.TabIndex = 7
        Me.btnSearch.Text = "Find"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'pbBottom
        '
        Me.pbBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbBottom.Location = New System.Drawing.Point(0, 0)
        Me.pbBottom.Name = "pbBottom"
        Me.pbBottom.Size = New System.Drawing.Size(320, 28)
        Me.pbBottom.TabIndex = 2
        Me.pbBottom.TabStop = False
        '
        'cmsSearchButton
        '
        Me.cmsSearchButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmEditSearchButton})
        Me.cmsSearchButton.Name = "cmsSearchButtons"
        Me.cmsSearchButton.Size = New System.Drawing.Size(188, 26)
        '
        'tsmEditSearchButton
        '
        Me.tsmEditSearchButton.Name = "tsmEditSearchButton"
        Me.tsmEditSearchButton.Size = New System.Drawing.Size(187, 22)
        Me.tsmEditSearchButton.Text = "Edit QuickFind Button"
        '
        'pnlCenter
        '
        Me.pnlCenter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlCenter.Controls.Add(Me.btnAdvanced)
        Me.pnlCenter.Controls.Add(Me.pnlProgress)
        Me.pnlCenter.Controls.Add(Me.pnlAdvancedLabel)
        Me.pnlCenter.Controls.Add(Me.cboSearchFor)
        Me.pnlCenter.Location = New System.Drawing.Point(2, 28)
        Me.pnlCenter.Name = "pnlCenter"
        Me.pnlCenter.Size = New System.Drawing.Size(316, 39)
        Me.pnlCenter.TabIndex = 6
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Font = New System.Drawing.Font("Wingdings", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnAdvanced.Location = New System.Drawing.Point(3, 3)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(18, 32)
        Me.btnAdvanced.TabIndex = 12
        Me.btnAdvanced.Text = "×"
        Me.btnAdvanced.UseVisualStyleBackColor = True
        '
        'pnlProgress
        '
        Me.pnlProgress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlProgress.Controls.Add(Me.btnStopSearch)
        Me.pnlProgress.Controls.Add(Me.lblSearching)
        Me.pnlProgress.Location = New System.Drawing.Point(27, 1)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(284, 39)
        Me.pnlProgress.TabIndex = 11
        Me.pnlProgress.Visible = False
        '
        'btnStopSearch
        '
        Me.btnStopSearch.BackgroundImage = My.Resources.Resources.blank
        Me.btnStopSearch.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopSearch.Image = My.Resources.Resources.StopBrowse
        Me.btnStopSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStopSearch.Location = New System.Drawing.Point(164, 6)
        Me.btnStopSearch.Name = "btnStopSearch"
        Me.btnStopSearch.Size = New System.Drawing.Size(118, 26)
        Me.btnStopSearch.TabIndex = 9
        Me.btnStopSearch.Text = "      Stop  Finding"
        Me.btnStopSearch.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnStopSearch.UseVisualStyleBackColor = True
        '
        'lblSearching
        '
        Me.lblSearching.AutoSize = True
        Me.lblSearching.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSearching.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearching.Location = New System.Drawing.Point(0, 10)
        Me.lblSearching.Name = "lblSearching"
        Me.lblSearching.Size = New System.Drawing.Size(61, 16)
        Me.lblSearching.TabIndex = 0
        Me.lblSearching.Text = "Finding..."
        Me.lblSearching.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlAdvancedLabel
        '
        Me.pnlAdvancedLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlAdvancedLabel.Controls.Add(Me.lblAdvanced)
        Me.pnlAdvancedLabel.Location = New System.Drawing.Point(27, 9)
        Me.pnlAdvancedLabel.Name = "pnlAdvancedLabel"
        Me.pnlAdvancedLabel.Size = New System.Drawing.Size(284, 21)
        Me.pnlAdvancedLabel.TabIndex = 10
        Me.pnlAdvancedLabel.Visible = False
        '
        'lblAdvanced
        '
        Me.lblAdvanced.AutoSize = True
        Me.lblAdvanced.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblAdvanced.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdvanced.Location = New System.Drawing.Point(0, 2)
        Me.lblAdvanced.Name = "lblAdvanced"
        Me.lblAdvanced.Size = New System.Drawing.Size(178, 16)
        Me.lblAdvanced.TabIndex = 0
        Me.lblAdvanced.Text = "<== Advanced Search Mode"
        Me.lblAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSearchFor
        '
        Me.cboSearchFor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboSearchFor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSearchFor.ContextMenuStrip = Me.cmsTargets
        Me.cboSearchFor.FormattingEnabled = True
        Me.cboSearchFor.Location = New System.Drawing.Point(27, 9)
        Me.cboSearchFor.Name = "cboSearchFor"
        Me.cboSearchFor.Size = New System.Drawing.Size(281, 21)
        Me.cboSearchFor.Sorted = True
        Me.cboSearchFor.TabIndex = 9
        '
        'cmsTargets
        '
        Me.cmsTargets.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemoveTarget, Me.tsmClearTargets, Me.tsmEditTargets})
        Me.cmsTargets.Name = "cmsTargets"
        Me.cmsTargets.Size = New System.Drawing.Size(160, 70)
        '
        'tsmRemoveTarget
        '
        Me.tsmRemoveTarget.Name = "tsmRemoveTarget"
        Me.tsmRemoveTarget.Size = New System.Drawing.Size(159, 22)
        Me.tsmRemoveTarget.Text = "Remove Target"
        '
        'tsmClearTargets
        '
        Me.tsmClearTargets.Name = "tsmClearTargets"
        Me.tsmClearTargets.Size = New System.Drawing.Size(159, 22)
        Me.tsmClearTargets.Text = "Clear Targets"
        '
        'tsmEditTargets
        '
        Me.tsmEditTargets.Name = "tsmEditTargets"
        Me.tsmEditTargets.Size = New System.Drawing.Size(159, 22)
        Me.tsmEditTargets.Text = "Edit Targets..."
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.Controls.Add(Me.pnlFind)
        Me.pnlAdvanced.Controls.Add(Me.pnlFilters)
        Me.pnlAdvanced.Controls.Add(Me.pnlMoreFilters)
        Me.pnlAdvanced.Location = New System.Drawing.Point(2, 28)
        Me.pnlAdvanced.Name = "pnlAdvanced"
        Me.pnlAdvanced.Size = New System.Drawing.Size(250, 112)
        Me.pnlAdvanced.TabIndex = 8
        Me.pnlAdvanced.Visible = False
        '
        'pnlFind
        '
        Me.pnlFind.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFind.Controls.Add(Me.cboNotWords)
        Me.pnlFind.Controls.Add(Me.cboAnyWords)
        Me.pnlFind.Controls.Add(Me.cboExactPhrase)
        Me.pnlFind.Controls.Add(Me.cboAllWords)
        Me.pnlFind.Controls.Add(Me.lblExactPhrase)
        Me.pnlFind.Controls.Add(Me.lblAnyWords)
        Me.pnlFind.Controls.Add(Me.lblNotWords)
        Me.pnlFind.Controls.Add(Me.lblAllWords)
        Me.pnlFind.Location = New System.Drawing.Point(0, 0)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(250, 112)
        Me.pnlFind.TabIndex = 8
        '
        'cboNotWords
        '
        Me.cboNotWords.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboNotWords.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboNotWords.ContextMenuStrip = Me.cmsAdvanced
        Me.cboNotWords.FormattingEnabled = True
        Me.cboNotWords.Location = New System.Drawing.Point(74, 86)
        Me.cboNotWords.Name = "cboNotWords"
        Me.cboNotWords.Size = New System.Drawing.Size(170, 21)
        Me.cboNotWords.Sorted = True
        Me.cboNotWords.TabIndex = 3
        Me.cboNotWords.Tag = "Not"
        '
        'cmsAdvanced
        '
        Me.cmsAdvanced.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemoveAdv, Me.tsmClearAdv, Me.tsmEditAdv})
        Me.cmsAdvanced.Name = "cmsTargets"
        Me.cmsAdvanced.Size = New System.Drawing.Size(154, 70)
        '
        'tsmRemoveAdv
        '
        Me.tsmRemoveAdv.Name = "tsmRemoveAdv"
        Me.tsmRemoveAdv.Size = New System.Drawing.Size(153, 22)
        Me.tsmRemoveAdv.Text = "Remove Entry"
        '
        'tsmClearAdv
        '
        Me.tsmClearAdv.Name = "tsmClearAdv"
        Me.tsmClearAdv.Size = New System.Drawing.Size(153, 22)
        Me.tsmClearAdv.Text = "Clear Entries"
        '
        'tsmEditAdv
        '
        Me.tsmEditAdv.Name = "tsmEditAdv"
        Me.tsmEditAdv.Size = New System.Drawing.Size(153, 22)
        Me.tsmEditAdv.Text = "Edit Entries..."
        '
        'cboAnyWords
        '
        Me.cboAnyWords.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAnyWords.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAnyWords.ContextMenuStrip = Me.cmsAdvanced
        Me.cboAnyWords.FormattingEnabled = True
        Me.cboAnyWords.Location = New System.Drawing.Point(74, 60)
        Me.cboAnyWords.Name = "cboAnyWords"
        Me.cboAnyWords.Size = New System.Drawing.Size(170, 21)
        Me.cboAnyWords.Sorted = True
        Me.cboAnyWords.TabIndex = 2
        Me.cboAnyWords.Tag = "Any"
        '
        'cboExactPhrase
        '
        Me.cboExactPhrase.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboExactPhrase.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboExactPhrase.ContextMenuStrip = Me.cmsAdvanced
        Me.cboExactPhrase.FormattingEnabled = True
        Me.cboExactPhrase.Location = New System.Drawing.Point(74, 34)
        Me.cboExactPhrase.Name = "cboExactPhrase"
        Me.cboExactPhrase.Size = New System.Drawing.Size(170, 21)
        Me.cboExactPhrase.Sorted = True
        Me.cboExactPhrase.TabIndex = 1
        Me.cboExactPhrase.Tag = "Exact"
        '
        'cboAllWords
        '
        Me.cboAllWords.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAllWords.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAllWords.ContextMenuStrip = Me.cmsAdvanced
        Me.cboAllWords.FormattingEnabled = True
        Me.cboAllWords.Location = New System.Drawing.Point(74, 8)
        Me.cboAllWords.Name = "cboAllWords"
        Me.cboAllWords.Size = New System.Drawing.Size(170, 21)
        Me.cboAllWords.Sorted = True
        Me.cboAllWords.TabIndex = 0
        Me.cboAllWords.Tag = "All"
        '
        'lblExactPhrase
        '
        Me.lblExactPhrase.AutoSize = True
        Me.lblExactPhrase.Location = New System.Drawing.Point(4, 37)
        Me.lblExactPhrase.Name = "lblExactPhrase"
        Me.lblExactPhrase.Size = New System.Drawing.Size(69, 13)
        Me.lblExactPhrase.TabIndex = 2
        Me.lblExactPhrase.Text = "Exact phrase"
        '
        'lblAnyWords
        '
        Me.lblAnyWords.AutoSize = True
        Me.lblAnyWords.Location = New System.Drawing.Point(17, 63)
        Me.lblAnyWords.Name = "lblAnyWords"
        Me.lblAnyWords.Size = New System.Drawing.Size(56, 13)
        Me.lblAnyWords.TabIndex = 4
        Me.lblAnyWords.Text = "Any words"
        '
        'lblNotWords
        '
        Me.lblNotWords.AutoSize = True
        Me.lblNotWords.Location = New System.Drawing.Point(18, 89)
        Me.lblNotWords.Name = "lblNotWords"
        Me.lblNotWords.Size = New System.Drawing.Size(55, 13)
        Me.lblNotWords.TabIndex = 6
        Me.lblNotWords.Text = "Not words"
        '
        'lblAllWords
        '
        Me.lblAllWords.AutoSize = True
        Me.lblAllWords.Location = New System.Drawing.Point(24, 11)
        Me.lblAllWords.Name = "lblAllWords"
        Me.lblAllWords.Size = New System.Drawing.Size(49, 13)
        Me.lblAllWords.TabIndex = 0
        Me.lblAllWords.Text = "All words"
        '
        'pnlFilters
        '
        Me.pnlFilters.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFilters.Controls.Add(Me.cboContent)
        Me.pnlFilters.Controls.Add(Me.cboLanguage)
        Me.pnlFilters.Controls.Add(Me.cboAge)
        Me.pnlFilters.Controls.Add(Me.lblAge)
        Me.pnlFilters.Controls.Add(Me.cboRegion)
        Me.pnlFilters.Controls.Add(Me.lblRegion)
        Me.pnlFilters.Controls.Add(Me.lblLanguage)
        Me.pnlFilters.Controls.Add(Me.lblContent)
        Me.pnlFilters.Location = New System.Drawing.Point(0, 0)
        Me.pnlFilters.Name = "pnlFilters"
        Me.pnlFilters.Size = New System.Drawing.Size(250, 112)
        Me.pnlFilters.TabIndex = 35
        '
        'cboContent
        '
        Me.cboContent.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboContent.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboContent.FormattingEnabled = True
        Me.cboContent.Location = New System.Drawing.Point(61, 86)
        Me.cboContent.Name = "cboContent"
        Me.cboContent.Size = New System.Drawing.Size(184, 21)
        Me.cboContent.TabIndex = 12
        '
        'cboLanguage
        '
        Me.cboLanguage.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLanguage.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLanguage.FormattingEnabled = True
        Me.cboLanguage.Location = New System.Drawing.Point(61, 8)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Size = New System.Drawing.Size(184, 21)
        Me.cboLanguage.Sorted = True
        Me.cboLanguage.TabIndex = 8
        '
        'cboAge
        '
        Me.cboAge.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAge.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAge.FormattingEnabled = True
        Me.cboAge.Location = New System.Drawing.Point(61, 60)
        Me.cboAge.Name = "cboAge"
        Me.cboAge.Size = New System.Drawing.Size(184, 21)
        Me.cboAge.TabIndex = 10
        '
        'lblAge
        '
        Me.lblAge.AutoSize = True
        Me.lblAge.Location = New System.Drawing.Point(34, 63)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(26, 13)
        Me.lblAge.TabIndex = 13
        Me.lblAge.Text = "Age"
        '
        'cboRegion
        '
        Me.cboRegion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboRegion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboRegion.FormattingEnabled = True
        Me.cboRegion.Location = New System.Drawing.Point(61, 34)
        Me.cboRegion.Name = "cboRegion"
        Me.cboRegion.Size = New System.Drawing.Size(184, 21)
        Me.cboRegion.Sorted = True
        Me.cboRegion.TabIndex = 9
        '
        'lblRegion
        '
        Me.lblRegion.AutoSize = True
        Me.lblRegion.Location = New System.Drawing.Point(19, 37)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(41, 13)
        Me.lblRegion.TabIndex = 11
        Me.lblRegion.Text = "Region"
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(5, 11)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(55, 13)
        Me.lblLanguage.TabIndex = 7
        Me.lblLanguage.Text = "Language"
        '
        'lblContent
        '
        Me.lblContent.AutoSize = True
        Me.lblContent.Location = New System.Drawing.Point(16, 89)
        Me.lblContent.Name = "lblContent"
        Me.lblContent.Size = New System.Drawing.Size(44, 13)
        Me.lblContent.TabIndex = 14
        Me.lblContent.Text = "Content"
        '
        'pnlMoreFilters
        '
        Me.pnlMoreFilters.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlMoreFilters.Controls.Add(Me.cboLinksTo)
        Me.pnlMoreFilters.Controls.Add(Me.lblDomain)
        Me.pnlMoreFilters.Controls.Add(Me.cboFormat)
        Me.pnlMoreFilters.Controls.Add(Me.lblFormat)
        Me.pnlMoreFilters.Controls.Add(Me.cboLocation)
        Me.pnlMoreFilters.Controls.Add(Me.lblLocation)
        Me.pnlMoreFilters.Controls.Add(Me.cboDomain)
        Me.pnlMoreFilters.Controls.Add(Me.lblLinksTo)
        Me.pnlMoreFilters.Location = New System.Drawing.Point(0, 0)
        Me.pnlMoreFilters.Name = "pnlMoreFilters"
        Me.pnlMoreFilters.Size = New System.Drawing.Size(250, 112)
        Me.pnlMoreFilters.TabIndex = 36
        '
        'cboLinksTo
        '
        Me.cboLinksTo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLinksTo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLinksTo.ContextMenuStrip = Me.cmsAdvanced
        Me.cboLinksTo.FormattingEnabled = True
        Me.cboLinksTo.Location = New System.Drawing.Point(74, 86)
        Me.cboLinksTo.Name = "cboLinksTo"
        Me.cboLinksTo.Size = New System.Drawing.Size(169, 21)
        Me.cboLinksTo.Sorted = True
        Me.cboLinksTo.TabIndex = 3
        Me.cboLinksTo.Tag = "Links"
        '
        'lblDomain
        '
        Me.lblDomain.AutoSize = True
        Me.lblDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.ForeColor = System.Drawing.Color.Black
        Me.lblDomain.Location = New System.Drawing.Point(3, 11)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.Size = New System.Drawing.Size(70, 13)
        Me.lblDomain.TabIndex = 0
        Me.lblDomain.Text = "Domain/URL"
        '
        'cboFormat
        '
        Me.cboFormat.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboFormat.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboFormat.FormattingEnabled = True
        Me.cboFormat.Location = New System.Drawing.Point(74, 60)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(169, 21)
        Me.cboFormat.Sorted = True
        Me.cboFormat.TabIndex = 2
        '
        'lblFormat
        '
        Me.lblFormat.AutoSize = True
        Me.lblFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormat.ForeColor = System.Drawing.Color.Black
        Me.lblFormat.Location = New System.Drawing.Point(15, 63)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(58, 13)
        Me.lblFormat.TabIndex = 4
        Me.lblFormat.Text = "File Format"
        '
        'cboLocation
        '
        Me.cboLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(74, 34)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(169, 21)
        Me.cboLocation.Sorted = True
        Me.cboLocation.TabIndex = 1
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.ForeColor = System.Drawing.Color.Black
        Me.lblLocation.Location = New System.Drawing.Point(25, 37)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(48, 13)
        Me.lblLocation.TabIndex = 2
        Me.lblLocation.Text = "Location"
        '
        'cboDomain
        '
        Me.cboDomain.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboDomain.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDomain.ContextMenuStrip = Me.cmsAdvanced
        Me.cboDomain.FormattingEnabled = True
        Me.cboDomain.Location = New System.Drawing.Point(74, 8)
        Me.cboDomain.Name = "cboDomain"
        Me.cboDomain.Size = New System.Drawing.Size(169, 21)
        Me.cboDomain.Sorted = True
        Me.cboDomain.TabIndex = 0
        Me.cboDomain.Tag = "Domain"
        '
        'lblLinksTo
        '
        Me.lblLinksTo.AutoSize = True
        Me.lblLinksTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinksTo.ForeColor = System.Drawing.Color.Black
        Me.lblLinksTo.Location = New System.Drawing.Point(29, 89)
        Me.lblLinksTo.Name = "lblLinksTo"
        Me.lblLinksTo.Size = New System.Drawing.Size(44, 13)
        Me.lblLinksTo.TabIndex = 6
        Me.lblLinksTo.Text = "Links to"
        '
        'pnlProviders
        '
        Me.pnlProviders.BackColor = System.Drawing.Color.Magenta
        Me.pnlProviders.Controls.Add(Me.lvwGroups)
        Me.pnlProviders.Controls.Add(Me.pnlProviderFilter)
        Me.pnlProviders.Location = New System.Drawing.Point(0, 95)
        Me.pnlProviders.Name = "pnlProviders"
        Me.pnlProviders.Size = New System.Drawing.Size(320, 263)
        Me.pnlProviders.TabIndex = 9
        Me.pnlProviders.Visible = False
        '
        'lvwGroups
        '
        Me.lvwGroups.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvwGroups.ContextMenuStrip = Me.cmsDropList
        Me.lvwGroups.FullRowSelect = True
        Me.lvwGroups.GridLines = True
        Me.lvwGroups.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwGroups.HideSelection = False
        Me.lvwGroups.Location = New System.Drawing.Point(2, 0)
        Me.lvwGroups.MultiSelect = False
        Me.lvwGroups.Name = "lvwGroups"
        Me.lvwGroups.Size = New System.Drawing.Size(316, 235)
        Me.lvwGroups.TabIndex = 3
        Me.lvwGroups.UseCompatibleStateImageBehavior = False
        Me.lvwGroups.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 292
        '
        'cmsDropList
        '
        Me.cmsDropList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowQuickListD, Me.ToolStripMenuItem1, Me.tsmGroupMembersD, Me.tsmEditGroupD, Me.tsmAddGroupD, Me.tsmDeleteGroupD, Me.ToolStripMenuItem2, Me.tsmAddToQuickList, Me.tsmManageQuicklistD})
        Me.cmsDropList.Name = "cmsProviders"
        Me.cmsDropList.Size = New System.Drawing.Size(181, 170)
        '
        'tsmShowQuickListD
        '
        Me.tsmShowQuickListD.Name = "tsmShowQuickListD"
        Me.tsmShowQuickListD.Size = New System.Drawing.Size(180, 22)
        Me.tsmShowQuickListD.Text = "Show QuickList"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(177, 6)
        '
        'tsmGroupMembersD
        '
        Me.tsmGroupMembersD.Name = "tsmGroupMembersD"
        Me.tsmGroupMembersD.Size = New System.Drawing.Size(180, 22)
        Me.tsmGroupMembersD.Text = "Group Members..."
        '
        'tsmEditGroupD
        '
        Me.tsmEditGroupD.Name = "tsmEditGroupD"
        Me.tsmEditGroupD.Size = New System.Drawing.Size(180, 22)
        Me.tsmEditGroupD.Text = "Edit Group..."
        '
        'tsmAddGroupD
        '
        Me.tsmAddGroupD.Name = "tsmAddGroupD"
        Me.tsmAddGroupD.Size = New System.Drawing.Size(180, 22)
        Me.tsmAddGroupD.Text = "New Group..."
        '
        'tsmDeleteGroupD
        '
        Me.tsmDeleteGroupD.Name = "tsmDeleteGroupD"
        Me.tsmDeleteGroupD.Size = New System.Drawing.Size(180, 22)
        Me.tsmDeleteGroupD.Text = "Delete Group"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(177, 6)
        '
        'tsmAddToQuickList
        '
        Me.tsmAddToQuickList.Name = "tsmAddToQuickList"
        Me.tsmAddToQuickList.Size = New System.Drawing.Size(180, 22)
        Me.tsmAddToQuickList.Text = "Add To QuickList"
        '
        'tsmManageQuicklistD
        '
        Me.tsmManageQuicklistD.Name = "tsmManageQuicklistD"
        Me.tsmManageQuicklistD.Size = New System.Drawing.Size(180, 22)
        Me.tsmManageQuicklistD.Text = "Manage QuickList..."
        '
        'pnlProviderFilter
        '
        Me.pnlProviderFilter.BackColor = System.Drawing.Color.Magenta
        Me.pnlProviderFilter.Controls.Add(Me.pnlProviderFilterLeft)
        Me.pnlProviderFilter.Controls.Add(Me.pbProviderFilter)
        Me.pnlProviderFilter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlProviderFilter.Location = New System.Drawing.Point(0, 235)
        Me.pnlProviderFilter.Name = "pnlProviderFilter"
        Me.pnlProviderFilter.Size = New System.Drawing.Size(320, 28)
        Me.pnlProviderFilter.TabIndex = 3
        '
        'pnlProviderFilterLeft
        '
        Me.pnlProviderFilterLeft.Controls.Add(Me.tsProviders)
        Me.pnlProviderFilterLeft.Location = New System.Drawing.Point(2, 1)
        Me.pnlProviderFilterLeft.Name = "pnlProviderFilterLeft"
        Me.pnlProviderFilterLeft.Size = New System.Drawing.Size(300, 28)
        Me.pnlProviderFilterLeft.TabIndex = 2
        '
        'tsProviders
        '
        Me.tsProviders.AutoSize = False
        Me.tsProviders.BackgroundImage = My.Resources.Resources.blank
        Me.tsProviders.Dock = System.Windows.Forms.DockStyle.None
        Me.tsProviders.GripMargin = New System.Windows.Forms.Padding(0, 0, -2, 0)
        Me.tsProviders.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsProviders.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.tsSep1, Me.tscCategories})
        Me.tsProviders.Location = New System.Drawing.Point(0, 0)
        Me.tsProviders.Name = "tsProviders"
        Me.tsProviders.Size = New System.Drawing.Size(310, 28)
        Me.tsProviders.TabIndex = 1
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(2, 0, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(63, 26)
        Me.ToolStripLabel1.Text = "Categories:"
        '
        'tsSep1
        '
        Me.tsSep1.AutoSize = False
        Me.tsSep1.Margin = New System.Windows.Forms.Padding(1, 0, 3, 0)
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(6, 20)
        '
        'tscCategories
        '
        Me.tscCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscCategories.Margin = New System.Windows.Forms.Padding(3, 2, 1, 0)
        Me.tscCategories.Name = "tscCategories"
        Me.tscCategories.Size = New System.Drawing.Size(220, 26)
        '
        'pbProviderFilter
        '
        Me.pbProviderFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbProviderFilter.Location = New System.Drawing.Point(0, 0)
        Me.pbProviderFilter.Name = "pbProviderFilter"
        Me.pbProviderFilter.Size = New System.Drawing.Size(320, 28)
        Me.pbProviderFilter.TabIndex = 1
        Me.pbProviderFilter.TabStop = False
        '
        'tmrFirstFocus
        '
        Me.tmrFirstFocus.Interval = 500
        '
        'tmrTimeOut
        '
        Me.tmrTimeOut.Interval = 1000
        '
        'tmrAutoComplete
        '
        Me.tmrAutoComplete.Interval = 10
        '
        'frmMiniFind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Magenta
        Me.ClientSize = New System.Drawing.Size(320, 367)
        Me.Controls.Add(Me.pnlCenter)
        Me.Controls.Add(Me.pnlProviders)
        Me.Controls.Add(Me.pnlAdvanced)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmMiniFind"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = ""
        Me.Text = "selvaDor"
        Me.TransparencyKey = System.Drawing.Color.Magenta
        Me.pnlTop.ResumeLayout(False)
        Me.pnlAdvancedMenu.ResumeLayout(False)
        Me.mnuAdvanced.ResumeLayout(False)
        Me.mnuAdvanced.PerformLayout()
        Me.pnlMenu.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.pnlTopRight.ResumeLayout(False)
        Me.tsTopRight.ResumeLayout(False)
        Me.tsTopRight.PerformLayout()
        CType(Me.pbTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsQuickList.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlProviderButton.ResumeLayout(False)
        Me.pnlToolstripBottom.ResumeLayout(False)
        Me.tsUser.ResumeLayout(False)
        Me.tsUser.PerformLayout()
        Me.pnlSearchButton.ResumeLayout(False)
        CType(Me.pbBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsSearchButton.ResumeLayout(False)
        Me.pnlCenter.ResumeLayout(False)
        Me.pnlProgress.ResumeLayout(False)
        Me.pnlProgress.PerformLayout()
        Me.pnlAdvancedLabel.ResumeLayout(False)
        Me.pnlAdvancedLabel.PerformLayout()
        Me.cmsTargets.ResumeLayout(False)
        Me.pnlAdvanced.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        Me.pnlFind.PerformLayout()
        Me.cmsAdvanced.ResumeLayout(False)
        Me.pnlFilters.ResumeLayout(False)
        Me.pnlFilters.PerformLayout()
        Me.pnlMoreFilters.ResumeLayout(False)
        Me.pnlMoreFilters.PerformLayout()
        Me.pnlProviders.ResumeLayout(False)
        Me.cmsDropList.ResumeLayout(False)
        Me.pnlProviderFilter.ResumeLayout(False)
        Me.pnlProviderFilterLeft.ResumeLayout(False)
        Me.tsProviders.ResumeLayout(False)
        Me.tsProviders.PerformLayout()
        CType(Me.pbProviderFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
