Partial Class frmSelvaDor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelvaDor))
        Me.tmrTopMostEnd = New System.Windows.Forms.Timer(Me.components)
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintCurrentTabM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintSelectedResultsM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintSelectedTextM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPreviewCurrentTabM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPreviewSelectedResultsM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPreviewSelectedTextM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmExportResults = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExportCurrentTabM = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExportSelectedResultsM = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAbout = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCheckForUpdates = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRegisterSelvaDor = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmVisitSelvaDorSoftware = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmFind = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFindNext = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmView = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmGroupList = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmScrapBook = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmDefaultBrowser = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDefaultBrowseExplorer = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDefaultBrowseFireFox = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDefaultBrowseOpera = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDefaultBrowseFlock = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDefaultBrowseChrome = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDefaultBrowseUser = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmToolbarMode = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSearchMode = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmShowSimple = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmShowAdvanced = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmShowHybrid = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSearchOMatic = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSearchForms = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmChooseSites = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmTools = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSiteRank = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmScriptBuilder = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmSetPageSizes = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsResults = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveResults = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearResults = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditResults = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlFavs = New System.Windows.Forms.Panel
        Me.pnlFavCommands = New System.Windows.Forms.Panel
        Me.btnFavsClose = New System.Windows.Forms.Button
        Me.btnFavAdd = New System.Windows.Forms.Button
        Me.tvwFavs = New System.Windows.Forms.TreeView
        Me.pnlScrollListOuter = New System.Windows.Forms.Panel
        Me.pnlScrollListInner = New System.Windows.Forms.Panel
        Me.tmrCloseTabList = New System.Windows.Forms.Timer(Me.components)
        Me.tmrScrollTab = New System.Windows.Forms.Timer(Me.components)
        Me.tmrFirstPaint = New System.Windows.Forms.Timer(Me.components)
        Me.pnlResultsMain = New System.Windows.Forms.Panel
        Me.pnlSpacer = New System.Windows.Forms.Panel
        Me.rtfResults = New System.Windows.Forms.RichTextBox
        Me.pnlTabs = New System.Windows.Forms.Panel
        Me.pnlTabDivider = New System.Windows.Forms.Panel
        Me.pnlTabsOuter = New System.Windows.Forms.Panel
        Me.pnlTabBar = New System.Windows.Forms.Panel
        Me.pnlTabsInner = New System.Windows.Forms.Panel
        Me.pnlTabProgress = New System.Windows.Forms.Panel
        Me.tsResults = New System.Windows.Forms.ToolStrip
        Me.tscSearches = New System.Windows.Forms.ToolStripComboBox
        Me.tssZoom = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmZoomIn = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoomOut = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmZoom400 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom200 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom150 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom125 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom100 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom75 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom50 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmZoomCustom = New System.Windows.Forms.ToolStripMenuItem
        Me.tssCopyEntry = New System.Windows.Forms.ToolStripButton
        Me.tsbPaster = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsbToBrowser = New System.Windows.Forms.ToolStripButton
        Me.tsbForward = New System.Windows.Forms.ToolStripButton
        Me.tsbBack = New System.Windows.Forms.ToolStripButton
        Me.tsbReload = New System.Windows.Forms.ToolStripButton
        Me.tspViewMode = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmViewText = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmViewAds = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmViewWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlSiteCheck = New System.Windows.Forms.Panel
        Me.pnlBrowser = New System.Windows.Forms.Panel
        Me.pnlIncMSaHoles = New System.Windows.Forms.Panel
        Me.wbSiteCheck = New System.Windows.Forms.WebBrowser
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lblSearchAdvBorder = New System.Windows.Forms.Label
        Me.lblCaption = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pnlVisit = New System.Windows.Forms.Panel
        Me.lblVisit = New System.Windows.Forms.Label
        Me.btnVisit = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.btnYes = New System.Windows.Forms.Button
        Me.btnNo = New System.Windows.Forms.Button
        Me.lblOpenSite = New System.Windows.Forms.Label
        Me.rtfShadow = New System.Windows.Forms.RichTextBox
        Me.cmsBrowser = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmOpenLinkDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkHere = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkInB = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkExplorerB = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkFireFoxB = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkOperaB = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkFlockB = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkChromeB = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkUserB = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmSendLinkB = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmTestLinkB = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAddFavoriteB = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAddLinkToScrapBookB = New System.Windows.Forms.ToolStripMenuItem
        Me.txtScrollFocus = New System.Windows.Forms.TextBox
        Me.cmsEntries = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmOpenLink = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkInE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkExplorerE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkFireFoxE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkOperaE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkFlockE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkChromeE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenLinkUserE = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmPrintResultsE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintCurrentTabE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintSelectedResultsE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintSelectedTextE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintPreviewResults = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPreviewCurrentTabE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPreviewSelectedResultsE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPreviewSelectedTextE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExportResultsE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExportCurrentTabE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExportSelectedResultsE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSendLinkE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSendSelectedLinkE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSendSelectedTextE = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmFetchText = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearText = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmTestLinkE = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmCopyE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAddLinkToScrapBookE = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAddFavoriteE = New System.Windows.Forms.ToolStripMenuItem
        Me.sstResults = New System.Windows.Forms.StatusStrip
        Me.lblStatusBar = New System.Windows.Forms.ToolStripStatusLabel
        Me.tmrPretest = New System.Windows.Forms.Timer(Me.components)
        Me.pnlError = New System.Windows.Forms.Panel
        Me.pnlErrorMessage = New System.Windows.Forms.Panel
        Me.txtErrorMessage = New System.Windows.Forms.TextBox
        Me.lblErrorHeader = New System.Windows.Forms.Label
        Me.lblError = New System.Windows.Forms.Label
        Me.pnlSearchMain = New System.Windows.Forms.Panel
        Me.pnlSearchHybrid = New System.Windows.Forms.Panel
        Me.pnlProgress = New System.Windows.Forms.Panel
        Me.btnStopSearch = New System.Windows.Forms.Button
        Me.lblSearching = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboHybridGroups = New System.Windows.Forms.ComboBox
        Me.cmsHybridWeb = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmGroupMembersW = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditGroupW = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmNewGroupW = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDeleteGroupW = New System.Windows.Forms.ToolStripMenuItem
        Me.Label10 = New System.Windows.Forms.Label
        Me.updHybridLimit = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboHybridCategories = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboSearchHybrid = New System.Windows.Forms.ComboBox
        Me.cmsTargets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveTarget = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearTargets = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditTargets = New System.Windows.Forms.ToolStripMenuItem
        Me.cboHybridMeta = New System.Windows.Forms.ComboBox
        Me.pnlFindButtonHybrid = New System.Windows.Forms.Panel
        Me.btnFindHybrid = New System.Windows.Forms.Button
        Me.pnlSearchAdvanced = New System.Windows.Forms.Panel
        Me.lblQuickListAdv = New System.Windows.Forms.Label
        Me.cboContent = New System.Windows.Forms.ComboBox
        Me.cboLanguage = New System.Windows.Forms.ComboBox
        Me.cboAge = New System.Windows.Forms.ComboBox
        Me.lblAge = New System.Windows.Forms.Label
        Me.cboRegion = New System.Windows.Forms.ComboBox
        Me.lblRegion = New System.Windows.Forms.Label
        Me.lblLanguage = New System.Windows.Forms.Label
        Me.lblContent = New System.Windows.Forms.Label
        Me.cboLinksTo = New System.Windows.Forms.ComboBox
        Me.cmsAdvanced = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveAdv = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearAdv = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditAdv = New System.Windows.Forms.ToolStripMenuItem
        Me.lblDomain = New System.Windows.Forms.Label
        Me.cboNotWords = New System.Windows.Forms.ComboBox
        Me.cboFormat = New System.Windows.Forms.ComboBox
        Me.cboAnyWords = New System.Windows.Forms.ComboBox
        Me.lblFormat = New System.Windows.Forms.Label
        Me.cboExactPhrase = New System.Windows.Forms.ComboBox
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.cboAllWords = New System.Windows.Forms.ComboBox
        Me.lblLocation = New System.Windows.Forms.Label
        Me.lblExactPhrase = New System.Windows.Forms.Label
        Me.cboDomain = New System.Windows.Forms.ComboBox
        Me.lblLinksTo = New System.Windows.Forms.Label
        Me.lblAnyWords = New System.Windows.Forms.Label
        Me.lblNotWords = New System.Windows.Forms.Label
        Me.lblAllWords = New System.Windows.Forms.Label
        Me.pnlFindButtonAdvanced = New System.Windows.Forms.Panel
        Me.btnFindAdvanced = New System.Windows.Forms.Button
        Me.lblSearchSimpleBorder = New System.Windows.Forms.Label
        Me.pnlSearchForm = New System.Windows.Forms.Panel
        Me.pnlFindButtonForm = New System.Windows.Forms.Panel
        Me.btnFindForm = New System.Windows.Forms.Button
        Me.lblSearchFormBorder = New System.Windows.Forms.Label
        Me.pnlSearchMatic = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.updProviders = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblBorderMatic = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboSearchMatic = New System.Windows.Forms.ComboBox
        Me.pnlFindButtonMatic = New System.Windows.Forms.Panel
        Me.btnFindoMatic = New System.Windows.Forms.Button
        Me.pnlSearchSimple = New System.Windows.Forms.Panel
        Me.lblBorderSimple = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblQuickListSimple = New System.Windows.Forms.Label
        Me.cboSearchFor = New System.Windows.Forms.ComboBox
        Me.cboQuickList = New System.Windows.Forms.ComboBox
        Me.cmsQuickList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmShowSideList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmGroupMembersQ = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditGroupQ = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmNewGroupQ = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDeleteGroupQ = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmRemoveEntry = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmManageQuickListQ = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlFindButtonSimple = New System.Windows.Forms.Panel
        Me.btnFindSimple = New System.Windows.Forms.Button
        Me.cmsHybridMeta = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmGroupMembersH = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditGroupH = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmNewGroupH = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDeleteGroupH = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlSidelistHeader = New System.Windows.Forms.Panel
        Me.lblSidelistHeader = New System.Windows.Forms.Label
        Me.tmrGroup = New System.Windows.Forms.Timer(Me.components)
        Me.pnlSideList = New System.Windows.Forms.Panel
        Me.lblSideListSizer = New System.Windows.Forms.Label
        Me.tvwSidelist = New System.Windows.Forms.TreeView
        Me.imlGroups = New System.Windows.Forms.ImageList(Me.components)
        Me.cmsSideList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmShowQuickList = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmGroupMembersS = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditGroupS = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmNewGroupS = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDeleteGroupS = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmAddToQuickListS = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmManageQuickListS = New System.Windows.Forms.ToolStripMenuItem
        Me.dlgPrint = New System.Windows.Forms.PrintDialog
        Me.pdPrint = New System.Drawing.Printing.PrintDocument
        Me.psdPrint = New System.Windows.Forms.PageSetupDialog
        Me.dlgPrintPreview = New System.Windows.Forms.PrintPreviewDialog
        Me.cmsEditPasteValues = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmEditPasteValues = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsTabs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmAddTabToFav = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSendTabLink = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCopyTabLink = New System.Windows.Forms.ToolStripMenuItem
        Me.tmrTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.tmrAutoComplete = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLinkLaunch = New System.Windows.Forms.Timer(Me.components)
        Me.mnuMain.SuspendLayout()
        Me.cmsResults.SuspendLayout()
        Me.pnlFavs.SuspendLayout()
        Me.pnlFavCommands.SuspendLayout()
        Me.pnlScrollListOuter.SuspendLayout()
        Me.pnlResultsMain.SuspendLayout()
        Me.pnlTabs.SuspendLayout()
        Me.pnlTabsOuter.SuspendLayout()
        Me.tsResults.SuspendLayout()
        Me.pnlSiteCheck.SuspendLayout()
        Me.pnlBrowser.SuspendLayout()
        Me.pnlIncMSaHoles.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlVisit.SuspendLayout()
        Me.pnlCommands.SuspendLayout()
        Me.cmsBrowser.SuspendLayout()
        Me.cmsEntries.SuspendLayout()
        Me.sstResults.SuspendLayout()
        Me.pnlError.SuspendLayout()
        Me.pnlErrorMessage.SuspendLayout()
        Me.pnlSearchMain.SuspendLayout()
        Me.pnlSearchHybrid.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        Me.cmsHybridWeb.SuspendLayout()
        CType(Me.updHybridLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsTargets.SuspendLayout()
        Me.pnlFindButtonHybrid.SuspendLayout()
        Me.pnlSearchAdvanced.SuspendLayout()
        Me.cmsAdvanced.SuspendLayout()
        Me.pnlFindButtonAdvanced.SuspendLayout()
        Me.pnlSearchForm.SuspendLayout()
        Me.pnlFindButtonForm.SuspendLayout()
        Me.pnlSearchMatic.SuspendLayout()
        CType(Me.updProviders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFindButtonMatic.SuspendLayout()
        Me.pnlSearchSimple.SuspendLayout()
        Me.cmsQuickList.SuspendLayout()
        Me.pnlFindButtonSimple.SuspendLayout()
        Me.cmsHybridMeta.SuspendLayout()
        Me.pnlSidelistHeader.SuspendLayout()
        Me.pnlSideList.SuspendLayout()
        Me.cmsSideList.SuspendLayout()
        Me.cmsEditPasteValues.SuspendLayout()
        Me.cmsTabs.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrTopMostEnd
        '
        Me.tmrTopMostEnd.Interval = 1000
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.tsmEdit, Me.tsmView, Me.tsmSearchMode, Me.tsmChooseSites, Me.tsmTools})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(861, 24)
        Me.mnuMain.TabIndex = 8
        Me.mnuMain.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpenSearch, Me.tsmSaveSearch, Me.Sep2, Me.tsmPrint, Me.tsmPrintPreview, Me.tsmPageSetup, Me.ToolStripMenuItem14, Me.tsmExportResults, Me.ToolStripMenuItem17, Me.tsmHelp, Me.tsmAbout, Me.tsmCheckForUpdates, Me.tsmRegisterSelvaDor, Me.tsmVisitSelvaDorSoftware, Me.ToolStripMenuItem16, Me.mnuExit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(35, 20)
        Me.mnuFile.Text = "File"
        '
        'tsmOpenSearch
        '
        Me.tsmOpenSearch.Name = "tsmOpenSearch"
        Me.tsmOpenSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpenSearch.Size = New System.Drawing.Size(221, 22)
        Me.tsmOpenSearch.Text = "&Open Search"
        '
        'tsmSaveSearch
        '
        Me.tsmSaveSearch.Name = "tsmSaveSearch"
        Me.tsmSaveSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSaveSearch.Size = New System.Drawing.Size(221, 22)
        Me.tsmSaveSearch.Text = "&Save Search"
        '
        'Sep2
        '
        Me.Sep2.Name = "Sep2"
        Me.Sep2.Size = New System.Drawing.Size(218, 6)
        '
        'tsmPrint
        '
        Me.tsmPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPrintCurrentTabM, Me.tsmPrintSelectedResultsM, Me.tsmPrintSelectedTextM})
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.Size = New System.Drawing.Size(221, 22)
        Me.tsmPrint.Text = "&Print"
        '
        'tsmPrintCurrentTabM
        '
        Me.tsmPrintCurrentTabM.Name = "tsmPrintCurrentTabM"
        Me.tsmPrintCurrentTabM.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.tsmPrintCurrentTabM.Size = New System.Drawing.Size(193, 22)
        Me.tsmPrintCurrentTabM.Text = "Current Tab..."
        '
        'tsmPrintSelectedResultsM
        '
        Me.tsmPrintSelectedResultsM.Name = "tsmPrintSelectedResultsM"
        Me.tsmPrintSelectedResultsM.Size = New System.Drawing.Size(193, 22)
        Me.tsmPrintSelectedResultsM.Text = "Selected Results..."
        '
        'tsmPrintSelectedTextM
        '
        Me.tsmPrintSelectedTextM.Name = "tsmPrintSelectedTextM"
        Me.tsmPrintSelectedTextM.Size = New System.Drawing.Size(193, 22)
        Me.tsmPrintSelectedTextM.Text = "Selected Text..."
        '
        'tsmPrintPreview
        '
        Me.tsmPrintPreview.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPreviewCurrentTabM, Me.tsmPreviewSelectedResultsM, Me.tsmPreviewSelectedTextM})
        Me.tsmPrintPreview.Name = "tsmPrintPreview"
        Me.tsmPrintPreview.Size = New System.Drawing.Size(221, 22)
        Me.tsmPrintPreview.Text = "Print Pre&view"
        '
        'tsmPreviewCurrentTabM
        '
        Me.tsmPreviewCurrentTabM.Name = "tsmPreviewCurrentTabM"
        Me.tsmPreviewCurrentTabM.Size = New System.Drawing.Size(176, 22)
        Me.tsmPreviewCurrentTabM.Text = "Current Tab..."
        '
        'tsmPreviewSelectedResultsM
        '
        Me.tsmPreviewSelectedResultsM.Name = "tsmPreviewSelectedResultsM"
        Me.tsmPreviewSelectedResultsM.Size = New System.Drawing.Size(176, 22)
        Me.tsmPreviewSelectedResultsM.Text = "Selected Results..."
        '
        'tsmPreviewSelectedTextM
        '
        Me.tsmPreviewSelectedTextM.Name = "tsmPreviewSelectedTextM"
        Me.tsmPreviewSelectedTextM.Size = New System.Drawing.Size(176, 22)
        Me.tsmPreviewSelectedTextM.Text = "Selected Text..."
        '
        'tsmPageSetup
        '
        Me.tsmPageSetup.Name = "tsmPageSetup"
        Me.tsmPageSetup.Size = New System.Drawing.Size(221, 22)
        Me.tsmPageSetup.Text = "Page Setup..."
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(218, 6)
        '
        'tsmExportResults
        '
        Me.tsmExportResults.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmExportCurrentTabM, Me.tsmExportSelectedResultsM})
        Me.tsmExportResults.Name = "tsmExportResults"
        Me.tsmExportResults.Size = New System.Drawing.Size(221, 22)
        Me.tsmExportResults.Text = "Export Results"
        '
        'tsmExportCurrentTabM
        '
        Me.tsmExportCurrentTabM.Name = "tsmExportCurrentTabM"
        Me.tsmExportCurrentTabM.Size = New System.Drawing.Size(176, 22)
        Me.tsmExportCurrentTabM.Text = "Current Tab..."
        '
        'tsmExportSelectedResultsM
        '
        Me.tsmExportSelectedResultsM.Name = "tsmExportSelectedResultsM"
        Me.tsmExportSelectedResultsM.Size = New System.Drawing.Size(176, 22)
        Me.tsmExportSelectedResultsM.Text = "Selected Results..."
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(218, 6)
        '
        'tsmHelp
        '
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsmHelp.Size = New System.Drawing.Size(221, 22)
        Me.tsmHelp.Text = "&Help"
        '
        'tsmAbout
        '
        Me.tsmAbout.Name = "tsmAbout"
        Me.tsmAbout.Size = New System.Drawing.Size(221, 22)
        Me.tsmAbout.Text = "&About selvaDor..."
        '
        'tsmCheckForUpdates
        '
        Me.tsmCheckForUpdates.Name = "tsmCheckForUpdates"
        Me.tsmCheckForUpdates.Size = New System.Drawing.Size(221, 22)
        Me.tsmCheckForUpdates.Text = "Check For Updates..."
        '
        'tsmRegisterSelvaDor
        '
        Me.tsmRegisterSelvaDor.Name = "tsmRegisterSelvaDor"
        Me.tsmRegisterSelvaDor.Size = New System.Drawing.Size(221, 22)
        Me.tsmRegisterSelvaDor.Text = "Register SelvaDor..."
        '
        'tsmVisitSelvaDorSoftware
        '
        Me.tsmVisitSelvaDorSoftware.Name = "tsmVisitSelvaDorSoftware"
        Me.tsmVisitSelvaDorSoftware.Size = New System.Drawing.Size(221, 22)
        Me.tsmVisitSelvaDorSoftware.Text = "Visit SelvaDor Software.com"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(218, 6)
        '
        'mnuExit
        '
        Me.mnuExit.Name = "mnuExit"
        Me.mnuExit.Size = New System.Drawing.Size(221, 22)
        Me.mnuExit.Text = "E&xit"
        '
        'tsmEdit
        '
        Me.tsmEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmCopy, Me.ToolStripMenuItem7, Me.tsmFind, Me.tsmFindNext, Me.ToolStripMenuItem8, Me.tsmSelectAll})
        Me.tsmEdit.Name = "tsmEdit"
        Me.tsmEdit.Size = New System.Drawing.Size(37, 20)
        Me.tsmEdit.Text = "Edit"
        '
        'tsmCopy
        '
        Me.tsmCopy.Name = "tsmCopy"
        Me.tsmCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tsmCopy.Size = New System.Drawing.Size(167, 22)
        Me.tsmCopy.Text = "&Copy"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(164, 6)
        '
        'tsmFind
        '
        Me.tsmFind.Name = "tsmFind"
        Me.tsmFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.tsmFind.Size = New System.Drawing.Size(167, 22)
        Me.tsmFind.Text = "&Find"
        '
        'tsmFindNext
        '
        Me.tsmFindNext.Name = "tsmFindNext"
        Me.tsmFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmFindNext.Size = New System.Drawing.Size(167, 22)
        Me.tsmFindNext.Text = "Find &Next"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(164, 6)
        '
        'tsmSelectAll
        '
        Me.tsmSelectAll.Name = "tsmSelectAll"
        Me.tsmSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmSelectAll.Size = New System.Drawing.Size(167, 22)
        Me.tsmSelectAll.Text = "Select &All"
        '
        'tsmView
        '
        Me.tsmView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmGroupList, Me.tsmScrapBook, Me.ToolStripMenuItem18, Me.tsmDefaultBrowser, Me.ToolStripMenuItem6, Me.tsmToolbarMode})
        Me.tsmView.Name = "tsmView"
        Me.tsmView.Size = New System.Drawing.Size(41, 20)
        Me.tsmView.Text = "View"
        '
        'tsmGroupList
        '
        Me.tsmGroupList.Name = "tsmGroupList"
        Me.tsmGroupList.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.G), System.Windows.Forms.Keys)
        Me.tsmGroupList.Size = New System.Drawing.Size(190, 22)
        Me.tsmGroupList.Text = "&Group List"
        '
        'tsmScrapBook
        '
        Me.tsmScrapBook.Name = "tsmScrapBook"
        Me.tsmScrapBook.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.tsmScrapBook.Size = New System.Drawing.Size(190, 22)
        Me.tsmScrapBook.Text = "Scrap&Book"
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(187, 6)
        '
        'tsmDefaultBrowser
        '
        Me.tsmDefaultBrowser.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmDefaultBrowseExplorer, Me.tsmDefaultBrowseFireFox, Me.tsmDefaultBrowseOpera, Me.tsmDefaultBrowseFlock, Me.tsmDefaultBrowseChrome, Me.tsmDefaultBrowseUser})
        Me.tsmDefaultBrowser.Name = "tsmDefaultBrowser"
        Me.tsmDefaultBrowser.Size = New System.Drawing.Size(190, 22)
        Me.tsmDefaultBrowser.Text = "Set Default &Browser"
        '
        'tsmDefaultBrowseExplorer
        '
        Me.tsmDefaultBrowseExplorer.Name = "tsmDefaultBrowseExplorer"
        Me.tsmDefaultBrowseExplorer.Size = New System.Drawing.Size(168, 22)
        Me.tsmDefaultBrowseExplorer.Text = "Internet &Explorer"
        '
        'tsmDefaultBrowseFireFox
        '
        Me.tsmDefaultBrowseFireFox.Name = "tsmDefaultBrowseFireFox"
        Me.tsmDefaultBrowseFireFox.Size = New System.Drawing.Size(168, 22)
        Me.tsmDefaultBrowseFireFox.Text = "&FireFox"
        '
        'tsmDefaultBrowseOpera
        '
        Me.tsmDefaultBrowseOpera.Name = "tsmDefaultBrowseOpera"
        Me.tsmDefaultBrowseOpera.Size = New System.Drawing.Size(168, 22)
        Me.tsmDefaultBrowseOpera.Text = "&Opera"
        '
        'tsmDefaultBrowseFlock
        '
        Me.tsmDefaultBrowseFlock.Name = "tsmDefaultBrowseFlock"
        Me.tsmDefaultBrowseFlock.Size = New System.Drawing.Size(168, 22)
        Me.tsmDefaultBrowseFlock.Text = "Floc&k"
        '
        'tsmDefaultBrowseChrome
        '
        Me.tsmDefaultBrowseChrome.Name = "tsmDefaultBrowseChrome"
        Me.tsmDefaultBrowseChrome.Size = New System.Drawing.Size(168, 22)
        Me.tsmDefaultBrowseChrome.Text = "&Chrome"
        '
        'tsmDefaultBrowseUser
        '
        Me.tsmDefaultBrowseUser.Name = "tsmDefaultBrowseUser"
        Me.tsmDefaultBrowseUser.Size = New System.Drawing.Size(168, 22)
        Me.tsmDefaultBrowseUser.Text = "User"
        Me.tsmDefaultBrowseUser.Visible = False
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(187, 6)
        '
        'tsmToolbarMode
        '
        Me.tsmToolbarMode.Name = "tsmToolbarMode"
        Me.tsmToolbarMode.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.tsmToolbarMode.Size = New System.Drawing.Size(190, 22)
        Me.tsmToolbarMode.Text = "Toolbar &Mode"
        '
        'tsmSearchMode
        '
        Me.tsmSearchMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowSimple, Me.tsmShowAdvanced, Me.tsmShowHybrid, Me.tsmSearchOMatic, Me.tsmSearchForms})
        Me.tsmSearchMode.Name = "tsmSearchMode"
        Me.tsmSearchMode.Size = New System.Drawing.Size(79, 20)
        Me.tsmSearchMode.Text = "Search Type"
        '
        'tsmShowSimple
        '
        Me.tsmShowSimple.Name = "tsmShowSimple"
        Me.tsmShowSimple.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.tsmShowSimple.Size = New System.Drawing.Size(172, 22)
        Me.tsmShowSimple.Text = "&Simple"
        '
        'tsmShowAdvanced
        '
        Me.tsmShowAdvanced.Name = "tsmShowAdvanced"
        Me.tsmShowAdvanced.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.tsmShowAdvanced.Size = New System.Drawing.Size(172, 22)
        Me.tsmShowAdvanced.Text = "&Advanced"
        '
        'tsmShowHybrid
        '
        Me.tsmShowHybrid.Name = "tsmShowHybrid"
        Me.tsmShowHybrid.Size = New System.Drawing.Size(172, 22)
        Me.tsmShowHybrid.Text = "&Hybrid"
        '
        'tsmSearchOMatic
        '
        Me.tsmSearchOMatic.Name = "tsmSearchOMatic"
        Me.tsmSearchOMatic.Size = New System.Drawing.Size(172, 22)
        Me.tsmSearchOMatic.Text = "Search-o-&Matic"
        '
        'tsmSearchForms
        '
        Me.tsmSearchForms.Name = "tsmSearchForms"
        Me.tsmSearchForms.Size = New System.Drawing.Size(172, 22)
        Me.tsmSearchForms.Text = "&Forms"
        '
        'tsmChooseSites
        '
        Me.tsmChooseSites.Name = "tsmChooseSites"
        Me.tsmChooseSites.Size = New System.Drawing.Size(93, 20)
        Me.tsmChooseSites.Text = "Choose Sites..."
        '
        'tsmTools
        '
        Me.tsmTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSiteRank, Me.tsmScriptBuilder, Me.ToolStripMenuItem5, Me.tsmOptions, Me.ToolStripMenuItem20, Me.tsmSetPageSizes})
        Me.tsmTools.Name = "tsmTools"
        Me.tsmTools.Size = New System.Drawing.Size(44, 20)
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
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(158, 6)
        '
        'tsmOptions
        '
        Me.tsmOptions.Name = "tsmOptions"
        Me.tsmOptions.Size = New System.Drawing.Size(161, 22)
        Me.tsmOptions.Text = "&Options..."
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(158, 6)
        '
        'tsmSetPageSizes
        '
        Me.tsmSetPageSizes.Name = "tsmSetPageSizes"
        Me.tsmSetPageSizes.Size = New System.Drawing.Size(161, 22)
        Me.tsmSetPageSizes.Text = "Set Page Sizes"
        '
        'cmsResults
        '
        Me.cmsResults.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemoveResults, Me.tsmClearResults, Me.tsmEditResults})
        Me.cmsResults.Name = "cmsTargets"
        Me.cmsResults.Size = New System.Drawing.Size(154, 70)
        '
        'tsmRemoveResults
        '
        Me.tsmRemoveResults.Name = "tsmRemoveResults"
        Me.tsmRemoveResults.Size = New System.Drawing.Size(153, 22)
        Me.tsmRemoveResults.Text = "Remove Entry"
        '
        'tsmClearResults
        '
        Me.tsmClearResults.Name = "tsmClearResults"
        Me.tsmClearResults.Size = New System.Drawing.Size(153, 22)
        Me.tsmClearResults.Text = "Clear Entries"
        '
        'tsmEditResults
        '
        Me.tsmEditResults.Name = "tsmEditResults"
        Me.tsmEditResults.Size = New System.Drawing.Size(153, 22)
        Me.tsmEditResults.Text = "Edit Entries..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem1.Text = "Show in new Tab"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(186, 22)
        Me.ToolStripMenuItem2.Text = "Show in new Window"
        '
        'pnlFavs
        '
        Me.pnlFavs.Controls.Add(Me.pnlFavCommands)
        Me.pnlFavs.Controls.Add(Me.tvwFavs)
        Me.pnlFavs.Location = New System.Drawing.Point(99, 195)
        Me.pnlFavs.Name = "pnlFavs"
        Me.pnlFavs.Size = New System.Drawing.Size(183, 129)
        Me.pnlFavs.TabIndex = 3
        Me.pnlFavs.Visible = False
        '
        'pnlFavCommands
        '
        Me.pnlFavCommands.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.pnlFavCommands.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFavCommands.Controls.Add(Me.btnFavsClose)
        Me.pnlFavCommands.Controls.Add(Me.btnFavAdd)
        Me.pnlFavCommands.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFavCommands.Location = New System.Drawing.Point(0, 0)
        Me.pnlFavCommands.Name = "pnlFavCommands"
        Me.pnlFavCommands.Size = New System.Drawing.Size(183, 28)
        Me.pnlFavCommands.TabIndex = 1
        '
        'btnFavsClose
        '
        Me.btnFavsClose.Location = New System.Drawing.Point(123, 2)
        Me.btnFavsClose.Name = "btnFavsClose"
        Me.btnFavsClose.Size = New System.Drawing.Size(56, 22)
        Me.btnFavsClose.TabIndex = 2
        Me.btnFavsClose.Text = "Close"
        Me.btnFavsClose.UseVisualStyleBackColor = True
        '
        'btnFavAdd
        '
        Me.btnFavAdd.Location = New System.Drawing.Point(3, 2)
        Me.btnFavAdd.Name = "btnFavAdd"
        Me.btnFavAdd.Size = New System.Drawing.Size(56, 22)
        Me.btnFavAdd.TabIndex = 0
        Me.btnFavAdd.Text = "Add"
        Me.btnFavAdd.UseVisualStyleBackColor = True
        '
        'tvwFavs
        '
        Me.tvwFavs.Location = New System.Drawing.Point(0, 28)
        Me.tvwFavs.Name = "tvwFavs"
        Me.tvwFavs.Size = New System.Drawing.Size(183, 101)
        Me.tvwFavs.TabIndex = 0
        '
        'pnlScrollListOuter
        '
        Me.pnlScrollListOuter.AutoScroll = True
        Me.pnlScrollListOuter.BackColor = System.Drawing.Color.LightYellow
        Me.pnlScrollListOuter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlScrollListOuter.Controls.Add(Me.pnlScrollListInner)
        Me.pnlScrollListOuter.Location = New System.Drawing.Point(300, 398)
        Me.pnlScrollListOuter.Name = "pnlScrollListOuter"
        Me.pnlScrollListOuter.Size = New System.Drawing.Size(182, 147)
        Me.pnlScrollListOuter.TabIndex = 15
        Me.pnlScrollListOuter.Visible = False
        '
        'pnlScrollListInner
        '
        Me.pnlScrollListInner.Location = New System.Drawing.Point(0, 0)
        Me.pnlScrollListInner.Name = "pnlScrollListInner"
        Me.pnlScrollListInner.Size = New System.Drawing.Size(162, 125)
        Me.pnlScrollListInner.TabIndex = 0
        '
        'tmrCloseTabList
        '
        Me.tmrCloseTabList.Interval = 1000
        '
        'tmrScrollTab
        '
        Me.tmrScrollTab.Interval = 500
        '
        'tmrFirstPaint
        '
        Me.tmrFirstPaint.Enabled = True
        Me.tmrFirstPaint.Interval = 500
        '
        'pnlResultsMain
        '
        Me.pnlResultsMain.Controls.Add(Me.pnlSpacer)
        Me.pnlResultsMain.Controls.Add(Me.rtfResults)
        Me.pnlResultsMain.Controls.Add(Me.pnlTabs)
        Me.pnlResultsMain.Controls.Add(Me.tsResults)
        Me.pnlResultsMain.Controls.Add(Me.pnlSiteCheck)
        Me.pnlResultsMain.Controls.Add(Me.rtfShadow)
        Me.pnlResultsMain.Location = New System.Drawing.Point(0, 208)
        Me.pnlResultsMain.Name = "pnlResultsMain"
        Me.pnlResultsMain.Size = New System.Drawing.Size(845, 337)
        Me.pnlResultsMain.TabIndex = 21
        '
        'pnlSpacer
        '
        Me.pnlSpacer.BackColor = System.Drawing.Color.White
        Me.pnlSpacer.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlSpacer.Location = New System.Drawing.Point(0, 57)
        Me.pnlSpacer.Name = "pnlSpacer"
        Me.pnlSpacer.Size = New System.Drawing.Size(2, 280)
        Me.pnlSpacer.TabIndex = 25
        '
        'rtfResults
        '
        Me.rtfResults.BackColor = System.Drawing.SystemColors.Window
        Me.rtfResults.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfResults.DetectUrls = False
        Me.rtfResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfResults.HideSelection = False
        Me.rtfResults.Location = New System.Drawing.Point(0, 57)
        Me.rtfResults.Name = "rtfResults"
        Me.rtfResults.ReadOnly = True
        Me.rtfResults.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfResults.Size = New System.Drawing.Size(845, 280)
        Me.rtfResults.TabIndex = 18
        Me.rtfResults.Text = ""
        Me.rtfResults.WordWrap = False
        '
        'pnlTabs
        '
        Me.pnlTabs.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlTabs.Controls.Add(Me.pnlTabDivider)
        Me.pnlTabs.Controls.Add(Me.pnlTabsOuter)
        Me.pnlTabs.Controls.Add(Me.pnlTabProgress)
        Me.pnlTabs.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTabs.Location = New System.Drawing.Point(0, 25)
        Me.pnlTabs.Name = "pnlTabs"
        Me.pnlTabs.Size = New System.Drawing.Size(845, 32)
        Me.pnlTabs.TabIndex = 17
        '
        'pnlTabDivider
        '
        Me.pnlTabDivider.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlTabDivider.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTabDivider.Location = New System.Drawing.Point(0, 26)
        Me.pnlTabDivider.Name = "pnlTabDivider"
        Me.pnlTabDivider.Size = New System.Drawing.Size(845, 6)
        Me.pnlTabDivider.TabIndex = 3
        '
        'pnlTabsOuter
        '
        Me.pnlTabsOuter.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlTabsOuter.Controls.Add(Me.pnlTabBar)
        Me.pnlTabsOuter.Controls.Add(Me.pnlTabsInner)
        Me.pnlTabsOuter.Location = New System.Drawing.Point(0, 0)
        Me.pnlTabsOuter.Name = "pnlTabsOuter"
        Me.pnlTabsOuter.Size = New System.Drawing.Size(791, 25)
        Me.pnlTabsOuter.TabIndex = 2
        '
        'pnlTabBar
        '
        Me.pnlTabBar.Location = New System.Drawing.Point(0, 24)
        Me.pnlTabBar.Name = "pnlTabBar"
        Me.pnlTabBar.Size = New System.Drawing.Size(791, 8)
        Me.pnlTabBar.TabIndex = 3
        '
        'pnlTabsInner
        '
        Me.pnlTabsInner.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlTabsInner.Location = New System.Drawing.Point(30, 0)
        Me.pnlTabsInner.Name = "pnlTabsInner"
        Me.pnlTabsInner.Size = New System.Drawing.Size(687, 25)
        Me.pnlTabsInner.TabIndex = 8
        '
        'pnlTabProgress
        '
        Me.pnlTabProgress.Location = New System.Drawing.Point(30, 0)
        Me.pnlTabProgress.Name = "pnlTabProgress"
        Me.pnlTabProgress.Size = New System.Drawing.Size(687, 15)
        Me.pnlTabProgress.TabIndex = 4
        '
        'tsResults
        '
        Me.tsResults.AutoSize = False
        Me.tsResults.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsResults.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tscSearches, Me.tssZoom, Me.tssCopyEntry, Me.tsbPaster, Me.tsbToBrowser, Me.tsbForward, Me.tsbBack, Me.tsbReload, Me.tspViewMode})
        Me.tsResults.Location = New System.Drawing.Point(0, 0)
        Me.tsResults.Name = "tsResults"
        Me.tsResults.Size = New System.Drawing.Size(845, 25)
        Me.tsResults.TabIndex = 0
        Me.tsResults.Text = "ToolStrip1"
        '
        'tscSearches
        '
        Me.tscSearches.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tscSearches.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.tscSearches.AutoSize = False
        Me.tscSearches.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscSearches.Margin = New System.Windows.Forms.Padding(8, 0, 1, 0)
        Me.tscSearches.Name = "tscSearches"
        Me.tscSearches.Size = New System.Drawing.Size(240, 21)
        Me.tscSearches.Sorted = True
        '
        'tssZoom
        '
        Me.tssZoom.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tssZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmZoomIn, Me.tsmZoomOut, Me.ToolStripSeparator1, Me.tsmZoom400, Me.tsmZoom200, Me.tsmZoom150, Me.tsmZoom125, Me.tsmZoom100, Me.tsmZoom75, Me.tsmZoom50, Me.ToolStripSeparator2, Me.tsmZoomCustom})
        Me.tssZoom.Image = My.Resources.Resources.MagGlass2
        Me.tssZoom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tssZoom.Name = "tssZoom"
        Me.tssZoom.Size = New System.Drawing.Size(68, 22)
        Me.tssZoom.Text = "100%"
        '
        'tsmZoomIn
        '
        Me.tsmZoomIn.Name = "tsmZoomIn"
        Me.tsmZoomIn.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoomIn.Text = "Zoom In"
        '
        'tsmZoomOut
        '
        Me.tsmZoomOut.Name = "tsmZoomOut"
        Me.tsmZoomOut.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoomOut.Text = "Zoom Out"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(130, 6)
        '
        'tsmZoom400
        '
        Me.tsmZoom400.Name = "tsmZoom400"
        Me.tsmZoom400.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom400.Tag = "4"
        Me.tsmZoom400.Text = "400%"
        '
        'tsmZoom200
        '
        Me.tsmZoom200.Name = "tsmZoom200"
        Me.tsmZoom200.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom200.Tag = "2"
        Me.tsmZoom200.Text = "200%"
        '
        'tsmZoom150
        '
        Me.tsmZoom150.Name = "tsmZoom150"
        Me.tsmZoom150.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom150.Tag = "1.5"
        Me.tsmZoom150.Text = "150%"
        '
        'tsmZoom125
        '
        Me.tsmZoom125.Name = "tsmZoom125"
        Me.tsmZoom125.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom125.Tag = "1.25"
        Me.tsmZoom125.Text = "125%"
        '
        'tsmZoom100
        '
        Me.tsmZoom100.Name = "tsmZoom100"
        Me.tsmZoom100.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom100.Tag = "1"
        Me.tsmZoom100.Text = "100%"
        '
        'tsmZoom75
        '
        Me.tsmZoom75.Name = "tsmZoom75"
        Me.tsmZoom75.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom75.Tag = "0.75"
        Me.tsmZoom75.Text = "75%"
        '
        'tsmZoom50
        '
        Me.tsmZoom50.Name = "tsmZoom50"
        Me.tsmZoom50.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom50.Tag = "0.5"
        Me.tsmZoom50.Text = "50%"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(130, 6)
        '
        'tsmZoomCustom
        '
        Me.tsmZoomCustom.Name = "tsmZoomCustom"
        Me.tsmZoomCustom.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoomCustom.Text = "Custom..."
        '
        'tssCopyEntry
        '
        Me.tssCopyEntry.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tssCopyEntry.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tssCopyEntry.Image = My.Resources.Resources.text_32x32
        Me.tssCopyEntry.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tssCopyEntry.Name = "tssCopyEntry"
        Me.tssCopyEntry.Size = New System.Drawing.Size(23, 22)
        Me.tssCopyEntry.ToolTipText = "Copy Selection to ScrapBook"
        '
        'tsbPaster
        '
        Me.tsbPaster.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbPaster.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPaster.Image = My.Resources.Resources.Paste
        Me.tsbPaster.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPaster.Name = "tsbPaster"
        Me.tsbPaster.Size = New System.Drawing.Size(29, 22)
        '
        'tsbToBrowser
        '
        Me.tsbToBrowser.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbToBrowser.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbToBrowser.Image = CType(resources.GetObject("tsbToBrowser.Image"), System.Drawing.Image)
        Me.tsbToBrowser.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbToBrowser.Name = "tsbToBrowser"
        Me.tsbToBrowser.Size = New System.Drawing.Size(23, 22)
        Me.tsbToBrowser.Text = "Send Tab To Browser"
        '
        'tsbForward
        '
        Me.tsbForward.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbForward.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbForward.Image = My.Resources.Resources.Forward
        Me.tsbForward.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbForward.Name = "tsbForward"
        Me.tsbForward.Size = New System.Drawing.Size(23, 22)
        Me.tsbForward.ToolTipText = "Forward"
        '
        'tsbBack
        '
        Me.tsbBack.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbBack.Image = My.Resources.Resources.Back
        Me.tsbBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbBack.Name = "tsbBack"
        Me.tsbBack.Padding = New System.Windows.Forms.Padding(0, 0, 12, 0)
        Me.tsbBack.Size = New System.Drawing.Size(32, 22)
        Me.tsbBack.ToolTipText = "Back"
        '
        'tsbReload
        '
        Me.tsbReload.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbReload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbReload.Image = My.Resources.Resources.Reload2
        Me.tsbReload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbReload.Name = "tsbReload"
        Me.tsbReload.Size = New System.Drawing.Size(23, 22)
        Me.tsbReload.ToolTipText = "Refresh Search"
        '
        'tspViewMode
        '
        Me.tspViewMode.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tspViewMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tspViewMode.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmViewText, Me.tsmViewAds, Me.tsmViewWeb})
        Me.tspViewMode.Image = CType(resources.GetObject("tspViewMode.Image"), System.Drawing.Image)
        Me.tspViewMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tspViewMode.Name = "tspViewMode"
        Me.tspViewMode.Size = New System.Drawing.Size(45, 22)
        Me.tspViewMode.Text = "Text"
        '
        'tsmViewText
        '
        Me.tsmViewText.Name = "tsmViewText"
        Me.tsmViewText.Size = New System.Drawing.Size(107, 22)
        Me.tsmViewText.Text = "Text"
        '
        'tsmViewAds
        '
        Me.tsmViewAds.Name = "tsmViewAds"
        Me.tsmViewAds.Size = New System.Drawing.Size(107, 22)
        Me.tsmViewAds.Text = "Ads"
        '
        'tsmViewWeb
        '
        Me.tsmViewWeb.Name = "tsmViewWeb"
        Me.tsmViewWeb.Size = New System.Drawing.Size(107, 22)
        Me.tsmViewWeb.Text = "Web"
        '
        'pnlSiteCheck
        '
        Me.pnlSiteCheck.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSiteCheck.Controls.Add(Me.pnlBrowser)
        Me.pnlSiteCheck.Controls.Add(Me.pnlBottom)
        Me.pnlSiteCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSiteCheck.Location = New System.Drawing.Point(0, 0)
        Me.pnlSiteCheck.Name = "pnlSiteCheck"
        Me.pnlSiteCheck.Size = New System.Drawing.Size(845, 337)
        Me.pnlSiteCheck.TabIndex = 24
        Me.pnlSiteCheck.Visible = False
        '
        'pnlBrowser
        '
        Me.pnlBrowser.Controls.Add(Me.pnlIncMSaHoles)
        Me.pnlBrowser.Controls.Add(Me.pnlTop)
        Me.pnlBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBrowser.Location = New System.Drawing.Point(0, 0)
        Me.pnlBrowser.Name = "pnlBrowser"
        Me.pnlBrowser.Size = New System.Drawing.Size(843, 299)
        Me.pnlBrowser.TabIndex = 6
        '
        'pnlIncMSaHoles
        '
        Me.pnlIncMSaHoles.Controls.Add(Me.wbSiteCheck)
        Me.pnlIncMSaHoles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlIncMSaHoles.Location = New System.Drawing.Point(0, 36)
        Me.pnlIncMSaHoles.Name = "pnlIncMSaHoles"
        Me.pnlIncMSaHoles.Size = New System.Drawing.Size(843, 263)
        Me.pnlIncMSaHoles.TabIndex = 8
        '
        'wbSiteCheck
        '
        Me.wbSiteCheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbSiteCheck.Location = New System.Drawing.Point(0, 0)
        Me.wbSiteCheck.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbSiteCheck.Name = "wbSiteCheck"
        Me.wbSiteCheck.Size = New System.Drawing.Size(843, 263)
        Me.wbSiteCheck.TabIndex = 8
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.LemonChiffon
        Me.pnlTop.Controls.Add(Me.lblSearchAdvBorder)
        Me.pnlTop.Controls.Add(Me.lblCaption)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(843, 36)
        Me.pnlTop.TabIndex = 7
        '
        'lblSearchAdvBorder
        '
        Me.lblSearchAdvBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSearchAdvBorder.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblSearchAdvBorder.Location = New System.Drawing.Point(0, 35)
        Me.lblSearchAdvBorder.Name = "lblSearchAdvBorder"
        Me.lblSearchAdvBorder.Size = New System.Drawing.Size(843, 1)
        Me.lblSearchAdvBorder.TabIndex = 10
        '
        'lblCaption
        '
        Me.lblCaption.AutoSize = True
        Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(9, 10)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(580, 16)
        Me.lblCaption.TabIndex = 0
        Me.lblCaption.Text = "SiteAdvisor has determined that there may be a problem with this Web Site, the de" & _
            "tails are below."
        '
        'pnlBottom
        '
        Me.pnlBottom.BackColor = System.Drawing.Color.LemonChiffon
        Me.pnlBottom.Controls.Add(Me.pnlVisit)
        Me.pnlBottom.Controls.Add(Me.Label3)
        Me.pnlBottom.Controls.Add(Me.pnlCommands)
        Me.pnlBottom.Controls.Add(Me.lblOpenSite)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 299)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(843, 36)
        Me.pnlBottom.TabIndex = 5
        '
        'pnlVisit
        '
        Me.pnlVisit.Controls.Add(Me.lblVisit)
        Me.pnlVisit.Controls.Add(Me.btnVisit)
        Me.pnlVisit.Location = New System.Drawing.Point(491, 4)
        Me.pnlVisit.Name = "pnlVisit"
        Me.pnlVisit.Size = New System.Drawing.Size(337, 29)
        Me.pnlVisit.TabIndex = 10
        '
        'lblVisit
        '
        Me.lblVisit.AutoSize = True
        Me.lblVisit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVisit.Location = New System.Drawing.Point(3, 6)
        Me.lblVisit.Name = "lblVisit"
        Me.lblVisit.Size = New System.Drawing.Size(195, 16)
        Me.lblVisit.TabIndex = 6
        Me.lblVisit.Text = "Visit Web Of Trust to learn more"
        '
        'btnVisit
        '
        Me.btnVisit.Location = New System.Drawing.Point(226, 3)
        Me.btnVisit.Name = "btnVisit"
        Me.btnVisit.Size = New System.Drawing.Size(56, 24)
        Me.btnVisit.TabIndex = 5
        Me.btnVisit.Text = "Go"
        Me.btnVisit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(843, 1)
        Me.Label3.TabIndex = 9
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.btnYes)
        Me.pnlCommands.Controls.Add(Me.btnNo)
        Me.pnlCommands.Location = New System.Drawing.Point(279, 4)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(190, 29)
        Me.pnlCommands.TabIndex = 8
        '
        'btnYes
        '
        Me.btnYes.Location = New System.Drawing.Point(13, 3)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(72, 24)
        Me.btnYes.TabIndex = 4
        Me.btnYes.Text = "Yes"
        Me.btnYes.UseVisualStyleBackColor = True
        '
        'btnNo
        '
        Me.btnNo.Location = New System.Drawing.Point(105, 3)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(72, 24)
        Me.btnNo.TabIndex = 5
        Me.btnNo.Text = "No"
        Me.btnNo.UseVisualStyleBackColor = True
        '
        'lblOpenSite
        '
        Me.lblOpenSite.AutoSize = True
        Me.lblOpenSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpenSite.Location = New System.Drawing.Point(12, 10)
        Me.lblOpenSite.Name = "lblOpenSite"
        Me.lblOpenSite.Size = New System.Drawing.Size(261, 16)
        Me.lblOpenSite.TabIndex = 0
        Me.lblOpenSite.Text = "Do you wish to continue and open this site?"
        '
        'rtfShadow
        '
        Me.rtfShadow.DetectUrls = False
        Me.rtfShadow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfShadow.Location = New System.Drawing.Point(0, 0)
        Me.rtfShadow.Name = "rtfShadow"
        Me.rtfShadow.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtfShadow.Size = New System.Drawing.Size(845, 337)
        Me.rtfShadow.TabIndex = 20
        Me.rtfShadow.Text = ""
        Me.rtfShadow.WordWrap = False
        '
        'cmsBrowser
        '
        Me.cmsBrowser.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpenLinkDefault, Me.tsmOpenLinkHere, Me.tsmOpenLinkInB, Me.ToolStripSeparator3, Me.tsmSendLinkB, Me.ToolStripSeparator4, Me.tsmTestLinkB, Me.ToolStripMenuItem13, Me.tsmAddFavoriteB, Me.tsmAddLinkToScrapBookB})
        Me.cmsBrowser.Name = "cmsBrowser"
        Me.cmsBrowser.Size = New System.Drawing.Size(192, 176)
        '
        'tsmOpenLinkDefault
        '
        Me.tsmOpenLinkDefault.Name = "tsmOpenLinkDefault"
        Me.tsmOpenLinkDefault.Size = New System.Drawing.Size(191, 22)
        Me.tsmOpenLinkDefault.Text = "Open Link In (Default)"
        '
        'tsmOpenLinkHere
        '
        Me.tsmOpenLinkHere.Name = "tsmOpenLinkHere"
        Me.tsmOpenLinkHere.Size = New System.Drawing.Size(191, 22)
        Me.tsmOpenLinkHere.Text = "Open Link Here"
        '
        'tsmOpenLinkInB
        '
        Me.tsmOpenLinkInB.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpenLinkExplorerB, Me.tsmOpenLinkFireFoxB, Me.tsmOpenLinkOperaB, Me.tsmOpenLinkFlockB, Me.tsmOpenLinkChromeB, Me.tsmOpenLinkUserB})
        Me.tsmOpenLinkInB.Name = "tsmOpenLinkInB"
        Me.tsmOpenLinkInB.Size = New System.Drawing.Size(191, 22)
        Me.tsmOpenLinkInB.Text = "Open Link In..."
        '
        'tsmOpenLinkExplorerB
        '
        Me.tsmOpenLinkExplorerB.Name = "tsmOpenLinkExplorerB"
        Me.tsmOpenLinkExplorerB.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkExplorerB.Text = "Internet Explorer"
        '
        'tsmOpenLinkFireFoxB
        '
        Me.tsmOpenLinkFireFoxB.Name = "tsmOpenLinkFireFoxB"
        Me.tsmOpenLinkFireFoxB.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkFireFoxB.Text = "FireFox"
        '
        'tsmOpenLinkOperaB
        '
        Me.tsmOpenLinkOperaB.Name = "tsmOpenLinkOperaB"
        Me.tsmOpenLinkOperaB.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkOperaB.Text = "Opera"
        '
        'tsmOpenLinkFlockB
        '
        Me.tsmOpenLinkFlockB.Name = "tsmOpenLinkFlockB"
        Me.tsmOpenLinkFlockB.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkFlockB.Text = "Flock"
        '
        'tsmOpenLinkChromeB
        '
        Me.tsmOpenLinkChromeB.Name = "tsmOpenLinkChromeB"
        Me.tsmOpenLinkChromeB.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkChromeB.Text = "Chrome"
        '
        'tsmOpenLinkUserB
        '
        Me.tsmOpenLinkUserB.Name = "tsmOpenLinkUserB"
        Me.tsmOpenLinkUserB.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkUserB.Text = "User"
        Me.tsmOpenLinkUserB.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(188, 6)
        '
        'tsmSendLinkB
        '
        Me.tsmSendLinkB.Name = "tsmSendLinkB"
        Me.tsmSendLinkB.Size = New System.Drawing.Size(191, 22)
        Me.tsmSendLinkB.Text = "Send Link..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(188, 6)
        '
        'tsmTestLinkB
        '
        Me.tsmTestLinkB.Name = "tsmTestLinkB"
        Me.tsmTestLinkB.Size = New System.Drawing.Size(191, 22)
        Me.tsmTestLinkB.Text = "Test Link"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(188, 6)
        '
        'tsmAddFavoriteB
        '
        Me.tsmAddFavoriteB.Name = "tsmAddFavoriteB"
        Me.tsmAddFavoriteB.Size = New System.Drawing.Size(191, 22)
        Me.tsmAddFavoriteB.Text = "Add Favorite"
        '
        'tsmAddLinkToScrapBookB
        '
        Me.tsmAddLinkToScrapBookB.Name = "tsmAddLinkToScrapBookB"
        Me.tsmAddLinkToScrapBookB.Size = New System.Drawing.Size(191, 22)
        Me.tsmAddLinkToScrapBookB.Text = "Add To ScrapBook"
        '
        'txtScrollFocus
        '
        Me.txtScrollFocus.Location = New System.Drawing.Point(-100, -100)
        Me.txtScrollFocus.Name = "txtScrollFocus"
        Me.txtScrollFocus.Size = New System.Drawing.Size(29, 20)
        Me.txtScrollFocus.TabIndex = 22
        '
        'cmsEntries
        '
        Me.cmsEntries.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpenLink, Me.tsmOpenLinkInE, Me.ToolStripMenuItem3, Me.tsmPrintResultsE, Me.tsmPrintPreviewResults, Me.tsmExportResultsE, Me.tsmSendLinkE, Me.ToolStripMenuItem15, Me.tsmFetchText, Me.tsmClearText, Me.ToolStripMenuItem19, Me.tsmTestLinkE, Me.ToolStripMenuItem4, Me.tsmCopyE, Me.tsmAddLinkToScrapBookE, Me.tsmAddFavoriteE})
        Me.cmsEntries.Name = "cmsEntries"
        Me.cmsEntries.Size = New System.Drawing.Size(187, 292)
        '
        'tsmOpenLink
        '
        Me.tsmOpenLink.Name = "tsmOpenLink"
        Me.tsmOpenLink.Size = New System.Drawing.Size(186, 22)
        Me.tsmOpenLink.Text = "Open Link"
        '
        'tsmOpenLinkInE
        '
        Me.tsmOpenLinkInE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpenLinkExplorerE, Me.tsmOpenLinkFireFoxE, Me.tsmOpenLinkOperaE, Me.tsmOpenLinkFlockE, Me.tsmOpenLinkChromeE, Me.tsmOpenLinkUserE})
        Me.tsmOpenLinkInE.Name = "tsmOpenLinkInE"
        Me.tsmOpenLinkInE.Size = New System.Drawing.Size(186, 22)
        Me.tsmOpenLinkInE.Text = "Open Link In"
        '
        'tsmOpenLinkExplorerE
        '
        Me.tsmOpenLinkExplorerE.Name = "tsmOpenLinkExplorerE"
        Me.tsmOpenLinkExplorerE.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkExplorerE.Text = "Internet Explorer"
        '
        'tsmOpenLinkFireFoxE
        '
        Me.tsmOpenLinkFireFoxE.Name = "tsmOpenLinkFireFoxE"
        Me.tsmOpenLinkFireFoxE.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkFireFoxE.Text = "FireFox"
        '
        'tsmOpenLinkOperaE
        '
        Me.tsmOpenLinkOperaE.Name = "tsmOpenLinkOperaE"
        Me.tsmOpenLinkOperaE.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkOperaE.Text = "Opera"
        '
        'tsmOpenLinkFlockE
        '
        Me.tsmOpenLinkFlockE.Name = "tsmOpenLinkFlockE"
        Me.tsmOpenLinkFlockE.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkFlockE.Text = "Flock"
        '
        'tsmOpenLinkChromeE
        '
        Me.tsmOpenLinkChromeE.Name = "tsmOpenLinkChromeE"
        Me.tsmOpenLinkChromeE.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkChromeE.Text = "Chrome"
        '
        'tsmOpenLinkUserE
        '
        Me.tsmOpenLinkUserE.Name = "tsmOpenLinkUserE"
        Me.tsmOpenLinkUserE.Size = New System.Drawing.Size(168, 22)
        Me.tsmOpenLinkUserE.Text = "User"
        Me.tsmOpenLinkUserE.Visible = False
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(183, 6)
        '
        'tsmPrintResultsE
        '
        Me.tsmPrintResultsE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPrintCurrentTabE, Me.tsmPrintSelectedResultsE, Me.tsmPrintSelectedTextE})
        Me.tsmPrintResultsE.Name = "tsmPrintResultsE"
        Me.tsmPrintResultsE.Size = New System.Drawing.Size(186, 22)
        Me.tsmPrintResultsE.Text = "Print Results"
        '
        'tsmPrintCurrentTabE
        '
        Me.tsmPrintCurrentTabE.Name = "tsmPrintCurrentTabE"
        Me.tsmPrintCurrentTabE.Size = New System.Drawing.Size(176, 22)
        Me.tsmPrintCurrentTabE.Text = "Current Tab..."
        '
        'tsmPrintSelectedResultsE
        '
        Me.tsmPrintSelectedResultsE.Name = "tsmPrintSelectedResultsE"
        Me.tsmPrintSelectedResultsE.Size = New System.Drawing.Size(176, 22)
        Me.tsmPrintSelectedResultsE.Text = "Selected Results..."
        '
        'tsmPrintSelectedTextE
        '
        Me.tsmPrintSelectedTextE.Name = "tsmPrintSelectedTextE"
        Me.tsmPrintSelectedTextE.Size = New System.Drawing.Size(176, 22)
        Me.tsmPrintSelectedTextE.Text = "Selected Text..."
        '
        'tsmPrintPreviewResults
        '
        Me.tsmPrintPreviewResults.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPreviewCurrentTabE, Me.tsmPreviewSelectedResultsE, Me.tsmPreviewSelectedTextE})
        Me.tsmPrintPreviewResults.Name = "tsmPrintPreviewResults"
        Me.tsmPrintPreviewResults.Size = New System.Drawing.Size(186, 22)
        Me.tsmPrintPreviewResults.Text = "Print Preview Results"
        '
        'tsmPreviewCurrentTabE
        '
        Me.tsmPreviewCurrentTabE.Name = "tsmPreviewCurrentTabE"
        Me.tsmPreviewCurrentTabE.Size = New System.Drawing.Size(176, 22)
        Me.tsmPreviewCurrentTabE.Text = "Current Tab..."
        '
        'tsmPreviewSelectedResultsE
        '
        Me.tsmPreviewSelectedResultsE.Name = "tsmPreviewSelectedResultsE"
        Me.tsmPreviewSelectedResultsE.Size = New System.Drawing.Size(176, 22)
        Me.tsmPreviewSelectedResultsE.Text = "Selected Results..."
        '
        'tsmPreviewSelectedTextE
        '
        Me.tsmPreviewSelectedTextE.Name = "tsmPreviewSelectedTextE"
        Me.tsmPreviewSelectedTextE.Size = New System.Drawing.Size(176, 22)
        Me.tsmPreviewSelectedTextE.Text = "Selected Text..."
        '
        'tsmExportResultsE
        '
        Me.tsmExportResultsE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmExportCurrentTabE, Me.tsmExportSelectedResultsE})
        Me.tsmExportResultsE.Name = "tsmExportResultsE"
        Me.tsmExportResultsE.Size = New System.Drawing.Size(186, 22)
        Me.tsmExportResultsE.Text = "Export Results"
        '
        'tsmExportCurrentTabE
        '
        Me.tsmExportCurrentTabE.Name = "tsmExportCurrentTabE"
        Me.tsmExportCurrentTabE.Size = New System.Drawing.Size(176, 22)
        Me.tsmExportCurrentTabE.Text = "Current Tab..."
        '
        'tsmExportSelectedResultsE
        '
        Me.tsmExportSelectedResultsE.Name = "tsmExportSelectedResultsE"
        Me.tsmExportSelectedResultsE.Size = New System.Drawing.Size(176, 22)
        Me.tsmExportSelectedResultsE.Text = "Selected Results..."
        '
        'tsmSendLinkE
        '
        Me.tsmSendLinkE.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSendSelectedLinkE, Me.tsmSendSelectedTextE})
        Me.tsmSendLinkE.Name = "tsmSendLinkE"
        Me.tsmSendLinkE.Size = New System.Drawing.Size(186, 22)
        Me.tsmSendLinkE.Text = "Send Results"
        '
        'tsmSendSelectedLinkE
        '
        Me.tsmSendSelectedLinkE.Name = "tsmSendSelectedLinkE"
        Me.tsmSendSelectedLinkE.Size = New System.Drawing.Size(176, 22)
        Me.tsmSendSelectedLinkE.Text = "Selected Results..."
        '
        'tsmSendSelectedTextE
        '
        Me.tsmSendSelectedTextE.Name = "tsmSendSelectedTextE"
        Me.tsmSendSelectedTextE.Size = New System.Drawing.Size(176, 22)
        Me.tsmSendSelectedTextE.Text = "Selected Text..."
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(183, 6)
        '
        'tsmFetchText
        '
        Me.tsmFetchText.Name = "tsmFetchText"
        Me.tsmFetchText.Size = New System.Drawing.Size(186, 22)
        Me.tsmFetchText.Text = "Fetch Text"
        '
        'tsmClearText
        '
        Me.tsmClearText.Name = "tsmClearText"
        Me.tsmClearText.Size = New System.Drawing.Size(186, 22)
        Me.tsmClearText.Text = "Clear Text"
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(183, 6)
        '
        'tsmTestLinkE
        '
        Me.tsmTestLinkE.Name = "tsmTestLinkE"
        Me.tsmTestLinkE.Size = New System.Drawing.Size(186, 22)
        Me.tsmTestLinkE.Text = "Test Link"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(183, 6)
        '
        'tsmCopyE
        '
        Me.tsmCopyE.Name = "tsmCopyE"
        Me.tsmCopyE.Size = New System.Drawing.Size(186, 22)
        Me.tsmCopyE.Text = "Copy"
        '
        'tsmAddLinkToScrapBookE
        '
        Me.tsmAddLinkToScrapBookE.Name = "tsmAddLinkToScrapBookE"
        Me.tsmAddLinkToScrapBookE.Size = New System.Drawing.Size(186, 22)
        Me.tsmAddLinkToScrapBookE.Text = "Add To ScrapBook"
        '
        'tsmAddFavoriteE
        '
        Me.tsmAddFavoriteE.Name = "tsmAddFavoriteE"
        Me.tsmAddFavoriteE.Size = New System.Drawing.Size(186, 22)
        Me.tsmAddFavoriteE.Text = "Add Favorite"
        '
        'sstResults
        '
        Me.sstResults.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatusBar})
        Me.sstResults.Location = New System.Drawing.Point(0, 752)
        Me.sstResults.Name = "sstResults"
        Me.sstResults.Size = New System.Drawing.Size(861, 22)
        Me.sstResults.TabIndex = 23
        '
        'lblStatusBar
        '
        Me.lblStatusBar.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatusBar.Name = "lblStatusBar"
        Me.lblStatusBar.Size = New System.Drawing.Size(0, 17)
        '
        'tmrPretest
        '
        Me.tmrPretest.Interval = 2000
        '
        'pnlError
        '
        Me.pnlError.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlError.Controls.Add(Me.pnlErrorMessage)
        Me.pnlError.Controls.Add(Me.lblErrorHeader)
        Me.pnlError.Controls.Add(Me.lblError)
        Me.pnlError.Location = New System.Drawing.Point(62, 400)
        Me.pnlError.Name = "pnlError"
        Me.pnlError.Size = New System.Drawing.Size(416, 151)
        Me.pnlError.TabIndex = 24
        Me.pnlError.Visible = False
        '
        'pnlErrorMessage
        '
        Me.pnlErrorMessage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlErrorMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlErrorMessage.Controls.Add(Me.txtErrorMessage)
        Me.pnlErrorMessage.Location = New System.Drawing.Point(8, 54)
        Me.pnlErrorMessage.Name = "pnlErrorMessage"
        Me.pnlErrorMessage.Size = New System.Drawing.Size(400, 90)
        Me.pnlErrorMessage.TabIndex = 25
        '
        'txtErrorMessage
        '
        Me.txtErrorMessage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtErrorMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtErrorMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtErrorMessage.Location = New System.Drawing.Point(0, 0)
        Me.txtErrorMessage.Multiline = True
        Me.txtErrorMessage.Name = "txtErrorMessage"
        Me.txtErrorMessage.ReadOnly = True
        Me.txtErrorMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrorMessage.Size = New System.Drawing.Size(398, 88)
        Me.txtErrorMessage.TabIndex = 2
        '
        'lblErrorHeader
        '
        Me.lblErrorHeader.AutoSize = True
        Me.lblErrorHeader.Location = New System.Drawing.Point(5, 34)
        Me.lblErrorHeader.Name = "lblErrorHeader"
        Me.lblErrorHeader.Size = New System.Drawing.Size(374, 13)
        Me.lblErrorHeader.TabIndex = 1
        Me.lblErrorHeader.Text = "There was an error attempting to connect to this site.  The error message was:"
        '
        'lblError
        '
        Me.lblError.BackColor = System.Drawing.Color.RosyBrown
        Me.lblError.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblError.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblError.ForeColor = System.Drawing.Color.White
        Me.lblError.Location = New System.Drawing.Point(0, 0)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(416, 25)
        Me.lblError.TabIndex = 0
        Me.lblError.Text = "Connection Error"
        Me.lblError.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSearchMain
        '
        Me.pnlSearchMain.Controls.Add(Me.pnlSearchHybrid)
        Me.pnlSearchMain.Controls.Add(Me.pnlSearchAdvanced)
        Me.pnlSearchMain.Controls.Add(Me.pnlSearchForm)
        Me.pnlSearchMain.Controls.Add(Me.pnlSearchMatic)
        Me.pnlSearchMain.Controls.Add(Me.pnlSearchSimple)
        Me.pnlSearchMain.Location = New System.Drawing.Point(0, 24)
        Me.pnlSearchMain.Name = "pnlSearchMain"
        Me.pnlSearchMain.Size = New System.Drawing.Size(856, 184)
        Me.pnlSearchMain.TabIndex = 25
        '
        'pnlSearchHybrid
        '
        Me.pnlSearchHybrid.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlSearchHybrid.Controls.Add(Me.pnlProgress)
        Me.pnlSearchHybrid.Controls.Add(Me.Label11)
        Me.pnlSearchHybrid.Controls.Add(Me.cboHybridGroups)
        Me.pnlSearchHybrid.Controls.Add(Me.Label10)
        Me.pnlSearchHybrid.Controls.Add(Me.updHybridLimit)
        Me.pnlSearchHybrid.Controls.Add(Me.Label1)
        Me.pnlSearchHybrid.Controls.Add(Me.cboHybridCategories)
        Me.pnlSearchHybrid.Controls.Add(Me.Label2)
        Me.pnlSearchHybrid.Controls.Add(Me.Label4)
        Me.pnlSearchHybrid.Controls.Add(Me.Label7)
        Me.pnlSearchHybrid.Controls.Add(Me.cboSearchHybrid)
        Me.pnlSearchHybrid.Controls.Add(Me.cboHybridMeta)
        Me.pnlSearchHybrid.Controls.Add(Me.pnlFindButtonHybrid)
        Me.pnlSearchHybrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchHybrid.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchHybrid.Name = "pnlSearchHybrid"
        Me.pnlSearchHybrid.Size = New System.Drawing.Size(856, 184)
        Me.pnlSearchHybrid.TabIndex = 26
        '
        'pnlProgress
        '
        Me.pnlProgress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlProgress.Controls.Add(Me.btnStopSearch)
        Me.pnlProgress.Controls.Add(Me.lblSearching)
        Me.pnlProgress.Location = New System.Drawing.Point(492, 77)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(326, 32)
        Me.pnlProgress.TabIndex = 26
        Me.pnlProgress.Visible = False
        '
        'btnStopSearch
        '
        Me.btnStopSearch.BackgroundImage = My.Resources.Resources.blank
        Me.btnStopSearch.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopSearch.Image = My.Resources.Resources.StopBrowse
        Me.btnStopSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStopSearch.Location = New System.Drawing.Point(0, 0)
        Me.btnStopSearch.Name = "btnStopSearch"
        Me.btnStopSearch.Size = New System.Drawing.Size(118, 26)
        Me.btnStopSearch.TabIndex = 9
        Me.btnStopSearch.Text = "      Stop  Finding"
        Me.btnStopSearch.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnStopSearch.UseVisualStyleBackColor = True
        '
        'lblSearching
        '
        Me.lblSearching.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSearching.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearching.ForeColor = System.Drawing.Color.White
        Me.lblSearching.Location = New System.Drawing.Point(136, 2)
        Me.lblSearching.Name = "lblSearching"
        Me.lblSearching.Size = New System.Drawing.Size(190, 22)
        Me.lblSearching.TabIndex = 0
        Me.lblSearching.Text = "Finding..."
        Me.lblSearching.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 123)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(101, 16)
        Me.Label11.TabIndex = 205
        Me.Label11.Text = "Web Group"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboHybridGroups
        '
        Me.cboHybridGroups.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboHybridGroups.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboHybridGroups.ContextMenuStrip = Me.cmsHybridWeb
        Me.cboHybridGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHybridGroups.FormattingEnabled = True
        Me.cboHybridGroups.Location = New System.Drawing.Point(108, 120)
        Me.cboHybridGroups.Name = "cboHybridGroups"
        Me.cboHybridGroups.Size = New System.Drawing.Size(349, 21)
        Me.cboHybridGroups.Sorted = True
        Me.cboHybridGroups.TabIndex = 3
        '
        'cmsHybridWeb
        '
        Me.cmsHybridWeb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmGroupMembersW, Me.tsmEditGroupW, Me.tsmNewGroupW, Me.tsmDeleteGroupW})
        Me.cmsHybridWeb.Name = "cmsProviders"
        Me.cmsHybridWeb.Size = New System.Drawing.Size(173, 92)
        '
        'tsmGroupMembersW
        '
        Me.tsmGroupMembersW.Name = "tsmGroupMembersW"
        Me.tsmGroupMembersW.Size = New System.Drawing.Size(172, 22)
        Me.tsmGroupMembersW.Text = "Group Members..."
        '
        'tsmEditGroupW
        '
        Me.tsmEditGroupW.Name = "tsmEditGroupW"
        Me.tsmEditGroupW.Size = New System.Drawing.Size(172, 22)
        Me.tsmEditGroupW.Text = "Edit Group..."
        '
        'tsmNewGroupW
        '
        Me.tsmNewGroupW.Name = "tsmNewGroupW"
        Me.tsmNewGroupW.Size = New System.Drawing.Size(172, 22)
        Me.tsmNewGroupW.Text = "New Group..."
        '
        'tsmDeleteGroupW
        '
        Me.tsmDeleteGroupW.Name = "tsmDeleteGroupW"
        Me.tsmDeleteGroupW.Size = New System.Drawing.Size(172, 22)
        Me.tsmDeleteGroupW.Text = "Delete Group"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(337, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 16)
        Me.Label10.TabIndex = 204
        Me.Label10.Text = "Web Limit"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updHybridLimit
        '
        Me.updHybridLimit.Location = New System.Drawing.Point(403, 86)
        Me.updHybridLimit.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updHybridLimit.Name = "updHybridLimit"
        Me.updHybridLimit.Size = New System.Drawing.Size(54, 20)
        Me.updHybridLimit.TabIndex = 4
        Me.updHybridLimit.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 16)
        Me.Label1.TabIndex = 201
        Me.Label1.Text = "Web Category"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboHybridCategories
        '
        Me.cboHybridCategories.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboHybridCategories.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboHybridCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHybridCategories.FormattingEnabled = True
        Me.cboHybridCategories.Location = New System.Drawing.Point(108, 85)
        Me.cboHybridCategories.Name = "cboHybridCategories"
        Me.cboHybridCategories.Size = New System.Drawing.Size(212, 21)
        Me.cboHybridCategories.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(0, 183)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(856, 1)
        Me.Label2.TabIndex = 101
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(101, 16)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Search Target"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 16)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Meta Group"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboSearchHybrid
        '
        Me.cboSearchHybrid.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSearchHybrid.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSearchHybrid.ContextMenuStrip = Me.cmsTargets
        Me.cboSearchHybrid.FormattingEnabled = True
        Me.cboSearchHybrid.Location = New System.Drawing.Point(108, 15)
        Me.cboSearchHybrid.Name = "cboSearchHybrid"
        Me.cboSearchHybrid.Size = New System.Drawing.Size(349, 21)
        Me.cboSearchHybrid.Sorted = True
        Me.cboSearchHybrid.TabIndex = 0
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
        'cboHybridMeta
        '
        Me.cboHybridMeta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboHybridMeta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboHybridMeta.ContextMenuStrip = Me.cmsHybridMeta
        Me.cboHybridMeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHybridMeta.FormattingEnabled = True
        Me.cboHybridMeta.Location = New System.Drawing.Point(108, 50)
        Me.cboHybridMeta.Name = "cboHybridMeta"
        Me.cboHybridMeta.Size = New System.Drawing.Size(349, 21)
        Me.cboHybridMeta.Sorted = True
        Me.cboHybridMeta.TabIndex = 1
        '
        'pnlFindButtonHybrid
        '
        Me.pnlFindButtonHybrid.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFindButtonHybrid.Controls.Add(Me.btnFindHybrid)
        Me.pnlFindButtonHybrid.Location = New System.Drawing.Point(500, 28)
        Me.pnlFindButtonHybrid.Name = "pnlFindButtonHybrid"
        Me.pnlFindButtonHybrid.Size = New System.Drawing.Size(56, 28)
        Me.pnlFindButtonHybrid.TabIndex = 200
        '
        'btnFindHybrid
        '
        Me.btnFindHybrid.BackgroundImage = My.Resources.Resources.blank
        Me.btnFindHybrid.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFindHybrid.Location = New System.Drawing.Point(0, 0)
        Me.btnFindHybrid.Name = "btnFindHybrid"
        Me.btnFindHybrid.Size = New System.Drawing.Size(56, 28)
        Me.btnFindHybrid.TabIndex = 4
        Me.btnFindHybrid.Text = "Find"
        Me.btnFindHybrid.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFindHybrid.UseVisualStyleBackColor = True
        '
        'pnlSearchAdvanced
        '
        Me.pnlSearchAdvanced.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlSearchAdvanced.Controls.Add(Me.lblQuickListAdv)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboContent)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboLanguage)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboAge)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblAge)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboRegion)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblRegion)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblLanguage)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblContent)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboLinksTo)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblDomain)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboNotWords)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboFormat)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboAnyWords)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblFormat)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboExactPhrase)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboLocation)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboAllWords)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblLocation)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblExactPhrase)
        Me.pnlSearchAdvanced.Controls.Add(Me.cboDomain)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblLinksTo)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblAnyWords)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblNotWords)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblAllWords)
        Me.pnlSearchAdvanced.Controls.Add(Me.pnlFindButtonAdvanced)
        Me.pnlSearchAdvanced.Controls.Add(Me.lblSearchSimpleBorder)
        Me.pnlSearchAdvanced.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchAdvanced.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchAdvanced.Name = "pnlSearchAdvanced"
        Me.pnlSearchAdvanced.Size = New System.Drawing.Size(856, 184)
        Me.pnlSearchAdvanced.TabIndex = 0
        '
        'lblQuickListAdv
        '
        Me.lblQuickListAdv.Location = New System.Drawing.Point(209, 129)
        Me.lblQuickListAdv.Name = "lblQuickListAdv"
        Me.lblQuickListAdv.Size = New System.Drawing.Size(101, 16)
        Me.lblQuickListAdv.TabIndex = 120
        Me.lblQuickListAdv.Text = "Use Search Group"
        Me.lblQuickListAdv.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboContent
        '
        Me.cboContent.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboContent.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboContent.FormattingEnabled = True
        Me.cboContent.Location = New System.Drawing.Point(326, 93)
        Me.cboContent.Name = "cboContent"
        Me.cboContent.Size = New System.Drawing.Size(184, 21)
        Me.cboContent.TabIndex = 7
        '
        'cboLanguage
        '
        Me.cboLanguage.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLanguage.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLanguage.FormattingEnabled = True
        Me.cboLanguage.Location = New System.Drawing.Point(326, 15)
        Me.cboLanguage.Name = "cboLanguage"
        Me.cboLanguage.Size = New System.Drawing.Size(184, 21)
        Me.cboLanguage.Sorted = True
        Me.cboLanguage.TabIndex = 4
        '
        'cboAge
        '
        Me.cboAge.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAge.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAge.FormattingEnabled = True
        Me.cboAge.Location = New System.Drawing.Point(326, 67)
        Me.cboAge.Name = "cboAge"
        Me.cboAge.Size = New System.Drawing.Size(184, 21)
        Me.cboAge.TabIndex = 6
        '
        'lblAge
        '
        Me.lblAge.AutoSize = True
        Me.lblAge.Location = New System.Drawing.Point(299, 70)
        Me.lblAge.Name = "lblAge"
        Me.lblAge.Size = New System.Drawing.Size(26, 13)
        Me.lblAge.TabIndex = 117
        Me.lblAge.Text = "Age"
        '
        'cboRegion
        '
        Me.cboRegion.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboRegion.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboRegion.FormattingEnabled = True
        Me.cboRegion.Location = New System.Drawing.Point(326, 41)
        Me.cboRegion.Name = "cboRegion"
        Me.cboRegion.Size = New System.Drawing.Size(184, 21)
        Me.cboRegion.Sorted = True
        Me.cboRegion.TabIndex = 5
        '
        'lblRegion
        '
        Me.lblRegion.AutoSize = True
        Me.lblRegion.Location = New System.Drawing.Point(284, 44)
        Me.lblRegion.Name = "lblRegion"
        Me.lblRegion.Size = New System.Drawing.Size(41, 13)
        Me.lblRegion.TabIndex = 115
        Me.lblRegion.Text = "Region"
        '
        'lblLanguage
        '
        Me.lblLanguage.AutoSize = True
        Me.lblLanguage.Location = New System.Drawing.Point(270, 18)
        Me.lblLanguage.Name = "lblLanguage"
        Me.lblLanguage.Size = New System.Drawing.Size(55, 13)
        Me.lblLanguage.TabIndex = 111
        Me.lblLanguage.Text = "Language"
        '
        'lblContent
        '
        Me.lblContent.AutoSize = True
        Me.lblContent.Location = New System.Drawing.Point(281, 96)
        Me.lblContent.Name = "lblContent"
        Me.lblContent.Size = New System.Drawing.Size(44, 13)
        Me.lblContent.TabIndex = 118
        Me.lblContent.Text = "Content"
        '
        'cboLinksTo
        '
        Me.cboLinksTo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLinksTo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLinksTo.ContextMenuStrip = Me.cmsAdvanced
        Me.cboLinksTo.FormattingEnabled = True
        Me.cboLinksTo.Location = New System.Drawing.Point(596, 93)
        Me.cboLinksTo.Name = "cboLinksTo"
        Me.cboLinksTo.Size = New System.Drawing.Size(169, 21)
        Me.cboLinksTo.Sorted = True
        Me.cboLinksTo.TabIndex = 11
        Me.cboLinksTo.Tag = "Links"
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
        'lblDomain
        '
        Me.lblDomain.AutoSize = True
        Me.lblDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDomain.ForeColor = System.Drawing.Color.Black
        Me.lblDomain.Location = New System.Drawing.Point(525, 18)
        Me.lblDomain.Name = "lblDomain"
        Me.lblDomain.Size = New System.Drawing.Size(70, 13)
        Me.lblDomain.TabIndex = 0
        Me.lblDomain.Text = "Domain/URL"
        '
        'cboNotWords
        '
        Me.cboNotWords.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboNotWords.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboNotWords.ContextMenuStrip = Me.cmsAdvanced
        Me.cboNotWords.FormattingEnabled = True
        Me.cboNotWords.Location = New System.Drawing.Point(83, 93)
        Me.cboNotWords.Name = "cboNotWords"
        Me.cboNotWords.Size = New System.Drawing.Size(170, 21)
        Me.cboNotWords.Sorted = True
        Me.cboNotWords.TabIndex = 3
        Me.cboNotWords.Tag = "Not"
        '
        'cboFormat
        '
        Me.cboFormat.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboFormat.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboFormat.FormattingEnabled = True
        Me.cboFormat.Location = New System.Drawing.Point(596, 67)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(169, 21)
        Me.cboFormat.Sorted = True
        Me.cboFormat.TabIndex = 10
        '
        'cboAnyWords
        '
        Me.cboAnyWords.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAnyWords.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAnyWords.ContextMenuStrip = Me.cmsAdvanced
        Me.cboAnyWords.FormattingEnabled = True
        Me.cboAnyWords.Location = New System.Drawing.Point(83, 67)
        Me.cboAnyWords.Name = "cboAnyWords"
        Me.cboAnyWords.Size = New System.Drawing.Size(170, 21)
        Me.cboAnyWords.Sorted = True
        Me.cboAnyWords.TabIndex = 2
        Me.cboAnyWords.Tag = "Any"
        '
        'lblFormat
        '
        Me.lblFormat.AutoSize = True
        Me.lblFormat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFormat.ForeColor = System.Drawing.Color.Black
        Me.lblFormat.Location = New System.Drawing.Point(537, 70)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(58, 13)
        Me.lblFormat.TabIndex = 4
        Me.lblFormat.Text = "File Format"
        '
        'cboExactPhrase
        '
        Me.cboExactPhrase.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboExactPhrase.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboExactPhrase.ContextMenuStrip = Me.cmsAdvanced
        Me.cboExactPhrase.FormattingEnabled = True
        Me.cboExactPhrase.Location = New System.Drawing.Point(83, 41)
        Me.cboExactPhrase.Name = "cboExactPhrase"
        Me.cboExactPhrase.Size = New System.Drawing.Size(170, 21)
        Me.cboExactPhrase.Sorted = True
        Me.cboExactPhrase.TabIndex = 1
        Me.cboExactPhrase.Tag = "Exact"
        '
        'cboLocation
        '
        Me.cboLocation.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboLocation.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(596, 41)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(169, 21)
        Me.cboLocation.Sorted = True
        Me.cboLocation.TabIndex = 9
        '
        'cboAllWords
        '
        Me.cboAllWords.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboAllWords.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboAllWords.ContextMenuStrip = Me.cmsAdvanced
        Me.cboAllWords.FormattingEnabled = True
        Me.cboAllWords.Location = New System.Drawing.Point(83, 15)
        Me.cboAllWords.Name = "cboAllWords"
        Me.cboAllWords.Size = New System.Drawing.Size(170, 21)
        Me.cboAllWords.Sorted = True
        Me.cboAllWords.TabIndex = 0
        Me.cboAllWords.Tag = "All"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocation.ForeColor = System.Drawing.Color.Black
        Me.lblLocation.Location = New System.Drawing.Point(547, 44)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(48, 13)
        Me.lblLocation.TabIndex = 2
        Me.lblLocation.Text = "Location"
        '
        'lblExactPhrase
        '
        Me.lblExactPhrase.AutoSize = True
        Me.lblExactPhrase.Location = New System.Drawing.Point(13, 44)
        Me.lblExactPhrase.Name = "lblExactPhrase"
        Me.lblExactPhrase.Size = New System.Drawing.Size(69, 13)
        Me.lblExactPhrase.TabIndex = 106
        Me.lblExactPhrase.Text = "Exact phrase"
        '
        'cboDomain
        '
        Me.cboDomain.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboDomain.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDomain.ContextMenuStrip = Me.cmsAdvanced
        Me.cboDomain.FormattingEnabled = True
        Me.cboDomain.Location = New System.Drawing.Point(596, 15)
        Me.cboDomain.Name = "cboDomain"
        Me.cboDomain.Size = New System.Drawing.Size(169, 21)
        Me.cboDomain.Sorted = True
        Me.cboDomain.TabIndex = 8
        Me.cboDomain.Tag = "Domain"
        '
        'lblLinksTo
        '
        Me.lblLinksTo.AutoSize = True
        Me.lblLinksTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLinksTo.ForeColor = System.Drawing.Color.Black
        Me.lblLinksTo.Location = New System.Drawing.Point(551, 96)
        Me.lblLinksTo.Name = "lblLinksTo"
        Me.lblLinksTo.Size = New System.Drawing.Size(44, 13)
        Me.lblLinksTo.TabIndex = 6
        Me.lblLinksTo.Text = "Links to"
        '
        'lblAnyWords
        '
        Me.lblAnyWords.AutoSize = True
        Me.lblAnyWords.Location = New System.Drawing.Point(26, 70)
        Me.lblAnyWords.Name = "lblAnyWords"
        Me.lblAnyWords.Size = New System.Drawing.Size(56, 13)
        Me.lblAnyWords.TabIndex = 109
        Me.lblAnyWords.Text = "Any words"
        '
        'lblNotWords
        '
        Me.lblNotWords.AutoSize = True
        Me.lblNotWords.Location = New System.Drawing.Point(27, 96)
        Me.lblNotWords.Name = "lblNotWords"
        Me.lblNotWords.Size = New System.Drawing.Size(55, 13)
        Me.lblNotWords.TabIndex = 110
        Me.lblNotWords.Text = "Not words"
        '
        'lblAllWords
        '
        Me.lblAllWords.AutoSize = True
        Me.lblAllWords.Location = New System.Drawing.Point(33, 18)
        Me.lblAllWords.Name = "lblAllWords"
        Me.lblAllWords.Size = New System.Drawing.Size(49, 13)
        Me.lblAllWords.TabIndex = 103
        Me.lblAllWords.Text = "All words"
        '
        'pnlFindButtonAdvanced
        '
        Me.pnlFindButtonAdvanced.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFindButtonAdvanced.Controls.Add(Me.btnFindAdvanced)
        Me.pnlFindButtonAdvanced.Location = New System.Drawing.Point(712, 122)
        Me.pnlFindButtonAdvanced.Name = "pnlFindButtonAdvanced"
        Me.pnlFindButtonAdvanced.Size = New System.Drawing.Size(56, 28)
        Me.pnlFindButtonAdvanced.TabIndex = 200
        '
        'btnFindAdvanced
        '
        Me.btnFindAdvanced.BackgroundImage = My.Resources.Resources.blank
        Me.btnFindAdvanced.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFindAdvanced.Location = New System.Drawing.Point(0, 0)
        Me.btnFindAdvanced.Name = "btnFindAdvanced"
        Me.btnFindAdvanced.Size = New System.Drawing.Size(56, 28)
        Me.btnFindAdvanced.TabIndex = 0
        Me.btnFindAdvanced.Text = "Find"
        Me.btnFindAdvanced.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFindAdvanced.UseVisualStyleBackColor = True
        '
        'lblSearchSimpleBorder
        '
        Me.lblSearchSimpleBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSearchSimpleBorder.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblSearchSimpleBorder.Location = New System.Drawing.Point(0, 183)
        Me.lblSearchSimpleBorder.Name = "lblSearchSimpleBorder"
        Me.lblSearchSimpleBorder.Size = New System.Drawing.Size(856, 1)
        Me.lblSearchSimpleBorder.TabIndex = 101
        '
        'pnlSearchForm
        '
        Me.pnlSearchForm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlSearchForm.Controls.Add(Me.pnlFindButtonForm)
        Me.pnlSearchForm.Controls.Add(Me.lblSearchFormBorder)
        Me.pnlSearchForm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchForm.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchForm.Name = "pnlSearchForm"
        Me.pnlSearchForm.Size = New System.Drawing.Size(856, 184)
        Me.pnlSearchForm.TabIndex = 0
        '
        'pnlFindButtonForm
        '
        Me.pnlFindButtonForm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFindButtonForm.Controls.Add(Me.btnFindForm)
        Me.pnlFindButtonForm.Location = New System.Drawing.Point(742, 150)
        Me.pnlFindButtonForm.Name = "pnlFindButtonForm"
        Me.pnlFindButtonForm.Size = New System.Drawing.Size(56, 28)
        Me.pnlFindButtonForm.TabIndex = 200
        '
        'btnFindForm
        '
        Me.btnFindForm.BackgroundImage = My.Resources.Resources.blank
        Me.btnFindForm.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFindForm.Location = New System.Drawing.Point(0, 0)
        Me.btnFindForm.Name = "btnFindForm"
        Me.btnFindForm.Size = New System.Drawing.Size(56, 28)
        Me.btnFindForm.TabIndex = 0
        Me.btnFindForm.Text = "Find"
        Me.btnFindForm.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFindForm.UseVisualStyleBackColor = True
        '
        'lblSearchFormBorder
        '
        Me.lblSearchFormBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSearchFormBorder.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblSearchFormBorder.Location = New System.Drawing.Point(0, 183)
        Me.lblSearchFormBorder.Name = "lblSearchFormBorder"
        Me.lblSearchFormBorder.Size = New System.Drawing.Size(856, 1)
        Me.lblSearchFormBorder.TabIndex = 101
        '
        'pnlSearchMatic
        '
        Me.pnlSearchMatic.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlSearchMatic.Controls.Add(Me.Label6)
        Me.pnlSearchMatic.Controls.Add(Me.updProviders)
        Me.pnlSearchMatic.Controls.Add(Me.Label9)
        Me.pnlSearchMatic.Controls.Add(Me.lblBorderMatic)
        Me.pnlSearchMatic.Controls.Add(Me.Label8)
        Me.pnlSearchMatic.Controls.Add(Me.cboSearchMatic)
        Me.pnlSearchMatic.Controls.Add(Me.pnlFindButtonMatic)
        Me.pnlSearchMatic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchMatic.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchMatic.Name = "pnlSearchMatic"
        Me.pnlSearchMatic.Size = New System.Drawing.Size(856, 184)
        Me.pnlSearchMatic.TabIndex = 27
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(180, 53)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(131, 13)
        Me.Label6.TabIndex = 203
        Me.Label6.Text = "Random Search Providers"
        '
        'updProviders
        '
        Me.updProviders.Location = New System.Drawing.Point(108, 50)
        Me.updProviders.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.updProviders.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.updProviders.Name = "updProviders"
        Me.updProviders.Size = New System.Drawing.Size(65, 20)
        Me.updProviders.TabIndex = 1
        Me.updProviders.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.updProviders.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(71, 53)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 202
        Me.Label9.Text = "Using"
        '
        'lblBorderMatic
        '
        Me.lblBorderMatic.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBorderMatic.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblBorderMatic.Location = New System.Drawing.Point(0, 183)
        Me.lblBorderMatic.Name = "lblBorderMatic"
        Me.lblBorderMatic.Size = New System.Drawing.Size(856, 1)
        Me.lblBorderMatic.TabIndex = 101
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(101, 16)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Search Target"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboSearchMatic
        '
        Me.cboSearchMatic.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSearchMatic.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSearchMatic.ContextMenuStrip = Me.cmsTargets
        Me.cboSearchMatic.FormattingEnabled = True
        Me.cboSearchMatic.Location = New System.Drawing.Point(108, 15)
        Me.cboSearchMatic.Name = "cboSearchMatic"
        Me.cboSearchMatic.Size = New System.Drawing.Size(349, 21)
        Me.cboSearchMatic.Sorted = True
        Me.cboSearchMatic.TabIndex = 0
        '
        'pnlFindButtonMatic
        '
        Me.pnlFindButtonMatic.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFindButtonMatic.Controls.Add(Me.btnFindoMatic)
        Me.pnlFindButtonMatic.Location = New System.Drawing.Point(500, 28)
        Me.pnlFindButtonMatic.Name = "pnlFindButtonMatic"
        Me.pnlFindButtonMatic.Size = New System.Drawing.Size(56, 28)
        Me.pnlFindButtonMatic.TabIndex = 200
        '
        'btnFindoMatic
        '
        Me.btnFindoMatic.BackgroundImage = My.Resources.Resources.blank
        Me.btnFindoMatic.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFindoMatic.Location = New System.Drawing.Point(0, 0)
        Me.btnFindoMatic.Name = "btnFindoMatic"
        Me.btnFindoMatic.Size = New System.Drawing.Size(56, 28)
        Me.btnFindoMatic.TabIndex = 0
        Me.btnFindoMatic.Text = "Find"
        Me.btnFindoMatic.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFindoMatic.UseVisualStyleBackColor = True
        '
        'pnlSearchSimple
        '
        Me.pnlSearchSimple.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlSearchSimple.Controls.Add(Me.lblBorderSimple)
        Me.pnlSearchSimple.Controls.Add(Me.Label5)
        Me.pnlSearchSimple.Controls.Add(Me.lblQuickListSimple)
        Me.pnlSearchSimple.Controls.Add(Me.cboSearchFor)
        Me.pnlSearchSimple.Controls.Add(Me.cboQuickList)
        Me.pnlSearchSimple.Controls.Add(Me.pnlFindButtonSimple)
        Me.pnlSearchSimple.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearchSimple.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearchSimple.Name = "pnlSearchSimple"
        Me.pnlSearchSimple.Size = New System.Drawing.Size(856, 184)
        Me.pnlSearchSimple.TabIndex = 0
        '
        'lblBorderSimple
        '
        Me.lblBorderSimple.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBorderSimple.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblBorderSimple.Location = New System.Drawing.Point(0, 183)
        Me.lblBorderSimple.Name = "lblBorderSimple"
        Me.lblBorderSimple.Size = New System.Drawing.Size(856, 1)
        Me.lblBorderSimple.TabIndex = 101
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(101, 16)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Search Target"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblQuickListSimple
        '
        Me.lblQuickListSimple.Location = New System.Drawing.Point(6, 53)
        Me.lblQuickListSimple.Name = "lblQuickListSimple"
        Me.lblQuickListSimple.Size = New System.Drawing.Size(101, 16)
        Me.lblQuickListSimple.TabIndex = 22
        Me.lblQuickListSimple.Text = "Use Search Group"
        Me.lblQuickListSimple.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboSearchFor
        '
        Me.cboSearchFor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSearchFor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSearchFor.ContextMenuStrip = Me.cmsTargets
        Me.cboSearchFor.FormattingEnabled = True
        Me.cboSearchFor.Location = New System.Drawing.Point(108, 15)
        Me.cboSearchFor.Name = "cboSearchFor"
        Me.cboSearchFor.Size = New System.Drawing.Size(349, 21)
        Me.cboSearchFor.Sorted = True
        Me.cboSearchFor.TabIndex = 0
        '
        'cboQuickList
        '
        Me.cboQuickList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboQuickList.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboQuickList.ContextMenuStrip = Me.cmsQuickList
        Me.cboQuickList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuickList.FormattingEnabled = True
        Me.cboQuickList.Location = New System.Drawing.Point(108, 50)
        Me.cboQuickList.Name = "cboQuickList"
        Me.cboQuickList.Size = New System.Drawing.Size(349, 21)
        Me.cboQuickList.TabIndex = 100
        '
        'cmsQuickList
        '
        Me.cmsQuickList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowSideList, Me.ToolStripMenuItem12, Me.tsmGroupMembersQ, Me.tsmEditGroupQ, Me.tsmNewGroupQ, Me.tsmDeleteGroupQ, Me.ToolStripMenuItem10, Me.tsmRemoveEntry, Me.tsmManageQuickListQ})
        Me.cmsQuickList.Name = "cmsProviders"
        Me.cmsQuickList.Size = New System.Drawing.Size(181, 170)
        '
        'tsmShowSideList
        '
        Me.tsmShowSideList.Name = "tsmShowSideList"
        Me.tsmShowSideList.Size = New System.Drawing.Size(180, 22)
        Me.tsmShowSideList.Text = "Show Full List"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(177, 6)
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
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(177, 6)
        '
        'tsmRemoveEntry
        '
        Me.tsmRemoveEntry.Name = "tsmRemoveEntry"
        Me.tsmRemoveEntry.Size = New System.Drawing.Size(180, 22)
        Me.tsmRemoveEntry.Text = "Remove Entry"
        '
        'tsmManageQuickListQ
        '
        Me.tsmManageQuickListQ.Name = "tsmManageQuickListQ"
        Me.tsmManageQuickListQ.Size = New System.Drawing.Size(180, 22)
        Me.tsmManageQuickListQ.Text = "Manage QuickList..."
        '
        'pnlFindButtonSimple
        '
        Me.pnlFindButtonSimple.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlFindButtonSimple.Controls.Add(Me.btnFindSimple)
        Me.pnlFindButtonSimple.Location = New System.Drawing.Point(500, 28)
        Me.pnlFindButtonSimple.Name = "pnlFindButtonSimple"
        Me.pnlFindButtonSimple.Size = New System.Drawing.Size(56, 28)
        Me.pnlFindButtonSimple.TabIndex = 200
        '
        'btnFindSimple
        '
        Me.btnFindSimple.BackgroundImage = My.Resources.Resources.blank
        Me.btnFindSimple.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFindSimple.Location = New System.Drawing.Point(0, 0)
        Me.btnFindSimple.Name = "btnFindSimple"
        Me.btnFindSimple.Size = New System.Drawing.Size(56, 28)
        Me.btnFindSimple.TabIndex = 0
        Me.btnFindSimple.Text = "Find"
        Me.btnFindSimple.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFindSimple.UseVisualStyleBackColor = True
        '
        'cmsHybridMeta
        '
        Me.cmsHybridMeta.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmGroupMembersH, Me.tsmEditGroupH, Me.tsmNewGroupH, Me.tsmDeleteGroupH})
        Me.cmsHybridMeta.Name = "cmsProviders"
        Me.cmsHybridMeta.Size = New System.Drawing.Size(173, 92)
        '
        'tsmGroupMembersH
        '
        Me.tsmGroupMembersH.Name = "tsmGroupMembersH"
        Me.tsmGroupMembersH.Size = New System.Drawing.Size(172, 22)
        Me.tsmGroupMembersH.Text = "Group Members..."
        '
        'tsmEditGroupH
        '
        Me.tsmEditGroupH.Name = "tsmEditGroupH"
        Me.tsmEditGroupH.Size = New System.Drawing.Size(172, 22)
        Me.tsmEditGroupH.Text = "Edit Group..."
        '
        'tsmNewGroupH
        '
        Me.tsmNewGroupH.Name = "tsmNewGroupH"
        Me.tsmNewGroupH.Size = New System.Drawing.Size(172, 22)
        Me.tsmNewGroupH.Text = "New Group..."
        '
        'tsmDeleteGroupH
        '
        Me.tsmDeleteGroupH.Name = "tsmDeleteGroupH"
        Me.tsmDeleteGroupH.Size = New System.Drawing.Size(172, 22)
        Me.tsmDeleteGroupH.Text = "Delete Group"
        '
        'pnlSidelistHeader
        '
        Me.pnlSidelistHeader.BackColor = System.Drawing.Color.CornflowerBlue
        Me.pnlSidelistHeader.Controls.Add(Me.lblSidelistHeader)
        Me.pnlSidelistHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSidelistHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlSidelistHeader.Name = "pnlSidelistHeader"
        Me.pnlSidelistHeader.Size = New System.Drawing.Size(240, 30)
        Me.pnlSidelistHeader.TabIndex = 27
        '
        'lblSidelistHeader
        '
        Me.lblSidelistHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSidelistHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSidelistHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSidelistHeader.ForeColor = System.Drawing.Color.White
        Me.lblSidelistHeader.Location = New System.Drawing.Point(2, 4)
        Me.lblSidelistHeader.Name = "lblSidelistHeader"
        Me.lblSidelistHeader.Size = New System.Drawing.Size(234, 25)
        Me.lblSidelistHeader.TabIndex = 0
        Me.lblSidelistHeader.Text = "Search Groups"
        Me.lblSidelistHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tmrGroup
        '
        Me.tmrGroup.Interval = 1000
        '
        'pnlSideList
        '
        Me.pnlSideList.BackColor = System.Drawing.Color.CornflowerBlue
        Me.pnlSideList.Controls.Add(Me.lblSideListSizer)
        Me.pnlSideList.Controls.Add(Me.pnlSidelistHeader)
        Me.pnlSideList.Controls.Add(Me.tvwSidelist)
        Me.pnlSideList.Location = New System.Drawing.Point(0, 24)
        Me.pnlSideList.Name = "pnlSideList"
        Me.pnlSideList.Size = New System.Drawing.Size(240, 706)
        Me.pnlSideList.TabIndex = 26
        Me.pnlSideList.Visible = False
        '
        'lblSideListSizer
        '
        Me.lblSideListSizer.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.lblSideListSizer.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblSideListSizer.Location = New System.Drawing.Point(236, 30)
        Me.lblSideListSizer.Name = "lblSideListSizer"
        Me.lblSideListSizer.Size = New System.Drawing.Size(4, 676)
        Me.lblSideListSizer.TabIndex = 28
        Me.lblSideListSizer.Text = "Label4"
        '
        'tvwSidelist
        '
        Me.tvwSidelist.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tvwSidelist.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwSidelist.FullRowSelect = True
        Me.tvwSidelist.HideSelection = False
        Me.tvwSidelist.HotTracking = True
        Me.tvwSidelist.ImageIndex = 0
        Me.tvwSidelist.ImageList = Me.imlGroups
        Me.tvwSidelist.Location = New System.Drawing.Point(2, 31)
        Me.tvwSidelist.Name = "tvwSidelist"
        Me.tvwSidelist.SelectedImageIndex = 0
        Me.tvwSidelist.Size = New System.Drawing.Size(234, 673)
        Me.tvwSidelist.TabIndex = 0
        '
        'imlGroups
        '
        Me.imlGroups.ImageStream = CType(resources.GetObject("imlGroups.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGroups.TransparentColor = System.Drawing.Color.WhiteSmoke
        Me.imlGroups.Images.SetKeyName(0, "Folder-c.bmp")
        Me.imlGroups.Images.SetKeyName(1, "Folder-o.bmp")
        Me.imlGroups.Images.SetKeyName(2, "Arrow2.bmp")
        '
        'cmsSideList
        '
        Me.cmsSideList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmShowQuickList, Me.ToolStripMenuItem11, Me.tsmGroupMembersS, Me.tsmEditGroupS, Me.tsmNewGroupS, Me.tsmDeleteGroupS, Me.ToolStripMenuItem9, Me.tsmAddToQuickListS, Me.tsmManageQuickListS})
        Me.cmsSideList.Name = "cmsSideList"
        Me.cmsSideList.Size = New System.Drawing.Size(181, 170)
        '
        'tsmShowQuickList
        '
        Me.tsmShowQuickList.Name = "tsmShowQuickList"
        Me.tsmShowQuickList.Size = New System.Drawing.Size(180, 22)
        Me.tsmShowQuickList.Text = "Show QuickList"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(177, 6)
        '
        'tsmGroupMembersS
        '
        Me.tsmGroupMembersS.Name = "tsmGroupMembersS"
        Me.tsmGroupMembersS.Size = New System.Drawing.Size(180, 22)
        Me.tsmGroupMembersS.Text = "Group Members..."
        '
        'tsmEditGroupS
        '
        Me.tsmEditGroupS.Name = "tsmEditGroupS"
        Me.tsmEditGroupS.Size = New System.Drawing.Size(180, 22)
        Me.tsmEditGroupS.Text = "Edit Group..."
        '
        'tsmNewGroupS
        '
        Me.tsmNewGroupS.Name = "tsmNewGroupS"
        Me.tsmNewGroupS.Size = New System.Drawing.Size(180, 22)
        Me.tsmNewGroupS.Text = "New Group..."
        '
        'tsmDeleteGroupS
        '
        Me.tsmDeleteGroupS.Name = "tsmDeleteGroupS"
        Me.tsmDeleteGroupS.Size = New System.Drawing.Size(180, 22)
        Me.tsmDeleteGroupS.Text = "Delete Group"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(177, 6)
        '
        'tsmAddToQuickListS
        '
        Me.tsmAddToQuickListS.Name = "tsmAddToQuickListS"
        Me.tsmAddToQuickListS.Size = New System.Drawing.Size(180, 22)
        Me.tsmAddToQuickListS.Text = "Add To QuickList"
        '
        'tsmManageQuickListS
        '
        Me.tsmManageQuickListS.Name = "tsmManageQuickListS"
        Me.tsmManageQuickListS.Size = New System.Drawing.Size(180, 22)
        Me.tsmManageQuickListS.Text = "Manage QuickList..."
        '
        'dlgPrint
        '
        Me.dlgPrint.Document = Me.pdPrint
        Me.dlgPrint.UseEXDialog = True
        '
        'psdPrint
        '
        Me.psdPrint.Document = Me.pdPrint
        '
        'dlgPrintPreview
        '
        Me.dlgPrintPreview.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.dlgPrintPreview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.dlgPrintPreview.ClientSize = New System.Drawing.Size(400, 300)
        Me.dlgPrintPreview.Document = Me.pdPrint
        Me.dlgPrintPreview.Enabled = True
        Me.dlgPrintPreview.Icon = CType(resources.GetObject("dlgPrintPreview.Icon"), System.Drawing.Icon)
        Me.dlgPrintPreview.Name = "dlgPrintPreview"
        Me.dlgPrintPreview.Visible = False
        '
        'cmsEditPasteValues
        '
        Me.cmsEditPasteValues.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmEditPasteValues})
        Me.cmsEditPasteValues.Name = "cmsEditPasteValues"
        Me.cmsEditPasteValues.Size = New System.Drawing.Size(180, 26)
        '
        'tsmEditPasteValues
        '
        Me.tsmEditPasteValues.Name = "tsmEditPasteValues"
        Me.tsmEditPasteValues.Size = New System.Drawing.Size(179, 22)
        Me.tsmEditPasteValues.Text = "Edit Paste Values..."
        '
        'cmsTabs
        '
        Me.cmsTabs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAddTabToFav, Me.tsmSendTabLink, Me.tsmCopyTabLink})
        Me.cmsTabs.Name = "cmsTabs"
        Me.cmsTabs.Size = New System.Drawing.Size(200, 70)
        '
        'tsmAddTabToFav
        '
        Me.tsmAddTabToFav.Name = "tsmAddTabToFav"
        Me.tsmAddTabToFav.Size = New System.Drawing.Size(199, 22)
        Me.tsmAddTabToFav.Text = "Add to Favorites"
        '
        'tsmSendTabLink
        '
        Me.tsmSendTabLink.Name = "tsmSendTabLink"
        Me.tsmSendTabLink.Size = New System.Drawing.Size(199, 22)
        Me.tsmSendTabLink.Text = "Send Link..."
        '
        'tsmCopyTabLink
        '
        Me.tsmCopyTabLink.Name = "tsmCopyTabLink"
        Me.tsmCopyTabLink.Size = New System.Drawing.Size(199, 22)
        Me.tsmCopyTabLink.Text = "Copy Link To ScrapBook"
        '
        'tmrTimeOut
        '
        Me.tmrTimeOut.Interval = 1000
        '
        'tmrAutoComplete
        '
        Me.tmrAutoComplete.Interval = 10
        '
        'tmrLinkLaunch
        '
        Me.tmrLinkLaunch.Interval = 1000
        '
        'frmSelvaDor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(861, 774)
        Me.Controls.Add(Me.pnlSideList)
        Me.Controls.Add(Me.pnlSearchMain)
        Me.Controls.Add(Me.sstResults)
        Me.Controls.Add(Me.txtScrollFocus)
        Me.Controls.Add(Me.pnlScrollListOuter)
        Me.Controls.Add(Me.pnlError)
        Me.Controls.Add(Me.pnlFavs)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.pnlResultsMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(350, 200)
        Me.Name = "frmSelvaDor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "selvaDor"
        Me.TransparencyKey = System.Drawing.Color.Magenta
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.cmsResults.ResumeLayout(False)
        Me.pnlFavs.ResumeLayout(False)
        Me.pnlFavCommands.ResumeLayout(False)
        Me.pnlScrollListOuter.ResumeLayout(False)
        Me.pnlResultsMain.ResumeLayout(False)
        Me.pnlTabs.ResumeLayout(False)
        Me.pnlTabsOuter.ResumeLayout(False)
        Me.tsResults.ResumeLayout(False)
        Me.tsResults.PerformLayout()
        Me.pnlSiteCheck.ResumeLayout(False)
        Me.pnlBrowser.ResumeLayout(False)
        Me.pnlIncMSaHoles.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.pnlVisit.ResumeLayout(False)
        Me.pnlVisit.PerformLayout()
        Me.pnlCommands.ResumeLayout(False)
        Me.cmsBrowser.ResumeLayout(False)
        Me.cmsEntries.ResumeLayout(False)
        Me.sstResults.ResumeLayout(False)
        Me.sstResults.PerformLayout()
        Me.pnlError.ResumeLayout(False)
        Me.pnlError.PerformLayout()
        Me.pnlErrorMessage.ResumeLayout(False)
        Me.pnlErrorMessage.PerformLayout()
        Me.pnlSearchMain.ResumeLayout(False)
        Me.pnlSearchHybrid.ResumeLayout(False)
        Me.pnlProgress.ResumeLayout(False)
        Me.cmsHybridWeb.ResumeLayout(False)
        CType(Me.updHybridLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsTargets.ResumeLayout(False)
        Me.pnlFindButtonHybrid.ResumeLayout(False)
        Me.pnlSearchAdvanced.ResumeLayout(False)
        Me.pnlSearchAdvanced.PerformLayout()
        Me.cmsAdvanced.ResumeLayout(False)
        Me.pnlFindButtonAdvanced.ResumeLayout(False)
        Me.pnlSearchForm.ResumeLayout(False)
        Me.pnlFindButtonForm.ResumeLayout(False)
        Me.pnlSearchMatic.ResumeLayout(False)
        Me.pnlSearchMatic.PerformLayout()
        CType(Me.updProviders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFindButtonMatic.ResumeLayout(False)
        Me.pnlSearchSimple.ResumeLayout(False)
        Me.cmsQuickList.ResumeLayout(False)
        Me.pnlFindButtonSimple.ResumeLayout(False)
        Me.cmsHybridMeta.ResumeLayout(False)
        Me.pnlSidelistHeader.ResumeLayout(False)
        Me.pnlSideList.ResumeLayout(False)
        Me.cmsSideList.ResumeLayout(False)
        Me.cmsEditPasteValues.ResumeLayout(False)
        Me.cmsTabs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
