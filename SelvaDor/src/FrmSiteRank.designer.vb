<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSiteRank
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim treeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Results")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSiteRank))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblSearchHeader = New System.Windows.Forms.Label
        Me.lblSearchType = New System.Windows.Forms.Label
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.pnlAdvanced = New System.Windows.Forms.Panel
        Me.lblAdvancedDesc = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblAdvancedGroup = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlSimple = New System.Windows.Forms.Panel
        Me.lblSimpleDesc = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblSimpleGroup = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblTarget = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblLine = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pnlSearches = New System.Windows.Forms.Panel
        Me.lvwSearches = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.lblFolderHeader = New System.Windows.Forms.Label
        Me.pnlFolders = New System.Windows.Forms.Panel
        Me.lblSavedHeader = New System.Windows.Forms.Label
        Me.tvwFolders = New System.Windows.Forms.TreeView
        Me.pnlSearchHistory = New System.Windows.Forms.Panel
        Me.cboSearchHistory = New System.Windows.Forms.ComboBox
        Me.lblSearchHistory = New System.Windows.Forms.Label
        Me.pnlURL = New System.Windows.Forms.Panel
        Me.pnlGo = New System.Windows.Forms.Panel
        Me.btnGo = New System.Windows.Forms.Button
        Me.cboURL = New System.Windows.Forms.ComboBox
        Me.cmsURLs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveTarget = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearTargets = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditTargets = New System.Windows.Forms.ToolStripMenuItem
        Me.lblTargetHeader = New System.Windows.Forms.Label
        Me.pnlRankings = New System.Windows.Forms.Panel
        Me.txtRanks = New System.Windows.Forms.TextBox
        Me.lblRankingsHeader = New System.Windows.Forms.Label
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintRankings = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintPreviewRankings = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmExportRankings = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmExitSiteRanker = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.tamCopyRankings = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearRankings = New System.Windows.Forms.ToolStripMenuItem
        Me.dlgPrint = New System.Windows.Forms.PrintDialog
        Me.pdPrint = New System.Drawing.Printing.PrintDocument
        Me.psdPrint = New System.Windows.Forms.PageSetupDialog
        Me.dlgPrintPreview = New System.Windows.Forms.PrintPreviewDialog
        Me.pnlSearch.SuspendLayout()
        Me.pnlAdvanced.SuspendLayout()
        Me.pnlSimple.SuspendLayout()
        Me.pnlCommands.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlSearches.SuspendLayout()
        Me.pnlFolders.SuspendLayout()
        Me.pnlSearchHistory.SuspendLayout()
        Me.pnlURL.SuspendLayout()
        Me.pnlGo.SuspendLayout()
        Me.cmsURLs.SuspendLayout()
        Me.pnlRankings.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "Query Type"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSearchHeader
        '
        Me.lblSearchHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSearchHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSearchHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchHeader.ForeColor = System.Drawing.Color.White
        Me.lblSearchHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblSearchHeader.Name = "lblSearchHeader"
        Me.lblSearchHeader.Size = New System.Drawing.Size(370, 20)
        Me.lblSearchHeader.TabIndex = 41
        Me.lblSearchHeader.Text = "Selected Search - Search Details"
        Me.lblSearchHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSearchType
        '
        Me.lblSearchType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSearchType.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSearchType.Location = New System.Drawing.Point(86, 32)
        Me.lblSearchType.Name = "lblSearchType"
        Me.lblSearchType.Size = New System.Drawing.Size(112, 18)
        Me.lblSearchType.TabIndex = 43
        Me.lblSearchType.Text = "Advanced"
        Me.lblSearchType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSearch
        '
        Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearch.Controls.Add(Me.pnlAdvanced)
        Me.pnlSearch.Controls.Add(Me.pnlSimple)
        Me.pnlSearch.Controls.Add(Me.lblSearchType)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.lblSearchHeader)
        Me.pnlSearch.Location = New System.Drawing.Point(314, 214)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(372, 168)
        Me.pnlSearch.TabIndex = 1000
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.Controls.Add(Me.lblAdvancedDesc)
        Me.pnlAdvanced.Controls.Add(Me.Label8)
        Me.pnlAdvanced.Controls.Add(Me.lblAdvancedGroup)
        Me.pnlAdvanced.Controls.Add(Me.Label7)
        Me.pnlAdvanced.Location = New System.Drawing.Point(4, 53)
        Me.pnlAdvanced.Name = "pnlAdvanced"
        Me.pnlAdvanced.Size = New System.Drawing.Size(367, 109)
        Me.pnlAdvanced.TabIndex = 48
        '
        'lblAdvancedDesc
        '
        Me.lblAdvancedDesc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblAdvancedDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAdvancedDesc.Location = New System.Drawing.Point(80, 39)
        Me.lblAdvancedDesc.Name = "lblAdvancedDesc"
        Me.lblAdvancedDesc.Size = New System.Drawing.Size(280, 58)
        Me.lblAdvancedDesc.TabIndex = 53
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 39)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Description"
        '
        'lblAdvancedGroup
        '
        Me.lblAdvancedGroup.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblAdvancedGroup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAdvancedGroup.Location = New System.Drawing.Point(80, 12)
        Me.lblAdvancedGroup.Name = "lblAdvancedGroup"
        Me.lblAdvancedGroup.Size = New System.Drawing.Size(280, 18)
        Me.lblAdvancedGroup.TabIndex = 51
        Me.lblAdvancedGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "Search Group"
        '
        'pnlSimple
        '
        Me.pnlSimple.Controls.Add(Me.lblSimpleDesc)
        Me.pnlSimple.Controls.Add(Me.Label10)
        Me.pnlSimple.Controls.Add(Me.lblSimpleGroup)
        Me.pnlSimple.Controls.Add(Me.Label6)
        Me.pnlSimple.Controls.Add(Me.lblTarget)
        Me.pnlSimple.Controls.Add(Me.Label3)
        Me.pnlSimple.Location = New System.Drawing.Point(4, 53)
        Me.pnlSimple.Name = "pnlSimple"
        Me.pnlSimple.Size = New System.Drawing.Size(367, 109)
        Me.pnlSimple.TabIndex = 47
        '
        'lblSimpleDesc
        '
        Me.lblSimpleDesc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSimpleDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSimpleDesc.Location = New System.Drawing.Point(80, 63)
        Me.lblSimpleDesc.Name = "lblSimpleDesc"
        Me.lblSimpleDesc.Size = New System.Drawing.Size(280, 34)
        Me.lblSimpleDesc.TabIndex = 55
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(18, 63)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 54
        Me.Label10.Text = "Description"
        '
        'lblSimpleGroup
        '
        Me.lblSimpleGroup.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSimpleGroup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSimpleGroup.Location = New System.Drawing.Point(80, 36)
        Me.lblSimpleGroup.Name = "lblSimpleGroup"
        Me.lblSimpleGroup.Size = New System.Drawing.Size(280, 18)
        Me.lblSimpleGroup.TabIndex = 49
        Me.lblSimpleGroup.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 13)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "Search Group"
        '
        'lblTarget
        '
        Me.lblTarget.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblTarget.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTarget.Location = New System.Drawing.Point(82, 9)
        Me.lblTarget.Name = "lblTarget"
        Me.lblTarget.Size = New System.Drawing.Size(280, 18)
        Me.lblTarget.TabIndex = 47
        Me.lblTarget.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 13)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "Target"
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.Color.Black
        Me.lblLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLine.Location = New System.Drawing.Point(0, 0)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(692, 1)
        Me.lblLine.TabIndex = 0
        Me.lblLine.Text = "Label2"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(3, 3)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.btnExit)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCommands.Location = New System.Drawing.Point(608, 1)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(84, 29)
        Me.pnlCommands.TabIndex = 1
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pnlCommands)
        Me.pnlBottom.Controls.Add(Me.lblLine)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 683)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(692, 30)
        Me.pnlBottom.TabIndex = 5
        '
        'pnlSearches
        '
        Me.pnlSearches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearches.Controls.Add(Me.lvwSearches)
        Me.pnlSearches.Controls.Add(Me.lblFolderHeader)
        Me.pnlSearches.Location = New System.Drawing.Point(314, 66)
        Me.pnlSearches.Name = "pnlSearches"
        Me.pnlSearches.Size = New System.Drawing.Size(372, 142)
        Me.pnlSearches.TabIndex = 2
        '
        'lvwSearches
        '
        Me.lvwSearches.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwSearches.FullRowSelect = True
        Me.lvwSearches.GridLines = True
        Me.lvwSearches.HideSelection = False
        Me.lvwSearches.Location = New System.Drawing.Point(3, 23)
        Me.lvwSearches.MultiSelect = False
        Me.lvwSearches.Name = "lvwSearches"
        Me.lvwSearches.Size = New System.Drawing.Size(364, 114)
        Me.lvwSearches.TabIndex = 42
        Me.lvwSearches.UseCompatibleStateImageBehavior = False
        Me.lvwSearches.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 205
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Added"
        Me.ColumnHeader2.Width = 135
        '
        'lblFolderHeader
        '
        Me.lblFolderHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblFolderHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFolderHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolderHeader.ForeColor = System.Drawing.Color.White
        Me.lblFolderHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblFolderHeader.Name = "lblFolderHeader"
        Me.lblFolderHeader.Size = New System.Drawing.Size(370, 20)
        Me.lblFolderHeader.TabIndex = 41
        Me.lblFolderHeader.Text = "Searches in Selected Folder"
        Me.lblFolderHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlFolders
        '
        Me.pnlFolders.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFolders.Controls.Add(Me.lblSavedHeader)
        Me.pnlFolders.Controls.Add(Me.tvwFolders)
        Me.pnlFolders.Location = New System.Drawing.Point(6, 66)
        Me.pnlFolders.Name = "pnlFolders"
        Me.pnlFolders.Size = New System.Drawing.Size(302, 317)
        Me.pnlFolders.TabIndex = 1
        '
        'lblSavedHeader
        '
        Me.lblSavedHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSavedHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSavedHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSavedHeader.ForeColor = System.Drawing.Color.White
        Me.lblSavedHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblSavedHeader.Name = "lblSavedHeader"
        Me.lblSavedHeader.Size = New System.Drawing.Size(300, 20)
        Me.lblSavedHeader.TabIndex = 41
        Me.lblSavedHeader.Text = "Saved Searches - Folders"
        Me.lblSavedHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tvwFolders
        '
        Me.tvwFolders.FullRowSelect = True
        Me.tvwFolders.HideSelection = False
        Me.tvwFolders.Location = New System.Drawing.Point(4, 24)
        Me.tvwFolders.Name = "tvwFolders"
        treeNode1.Name = "Node0"
        treeNode1.Text = "Results"
        Me.tvwFolders.Nodes.AddRange(New System.Windows.Forms.TreeNode() {treeNode1})
        Me.tvwFolders.Size = New System.Drawing.Size(292, 287)
        Me.tvwFolders.TabIndex = 0
        '
        'pnlSearchHistory
        '
        Me.pnlSearchHistory.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearchHistory.Controls.Add(Me.cboSearchHistory)
        Me.pnlSearchHistory.Controls.Add(Me.lblSearchHistory)
        Me.pnlSearchHistory.Location = New System.Drawing.Point(6, 30)
        Me.pnlSearchHistory.Name = "pnlSearchHistory"
        Me.pnlSearchHistory.Size = New System.Drawing.Size(680, 29)
        Me.pnlSearchHistory.TabIndex = 0
        '
        'cboSearchHistory
        '
        Me.cboSearchHistory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchHistory.FormattingEnabled = True
        Me.cboSearchHistory.Location = New System.Drawing.Point(112, 3)
        Me.cboSearchHistory.Name = "cboSearchHistory"
        Me.cboSearchHistory.Size = New System.Drawing.Size(562, 21)
        Me.cboSearchHistory.TabIndex = 0
        '
        'lblSearchHistory
        '
        Me.lblSearchHistory.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSearchHistory.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblSearchHistory.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchHistory.ForeColor = System.Drawing.Color.White
        Me.lblSearchHistory.Location = New System.Drawing.Point(0, 0)
        Me.lblSearchHistory.Name = "lblSearchHistory"
        Me.lblSearchHistory.Size = New System.Drawing.Size(108, 27)
        Me.lblSearchHistory.TabIndex = 41
        Me.lblSearchHistory.Text = "  Search History:"
        Me.lblSearchHistory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlURL
        '
        Me.pnlURL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlURL.Controls.Add(Me.pnlGo)
        Me.pnlURL.Controls.Add(Me.cboURL)
        Me.pnlURL.Controls.Add(Me.lblTargetHeader)
        Me.pnlURL.Location = New System.Drawing.Point(6, 389)
        Me.pnlURL.Name = "pnlURL"
        Me.pnlURL.Size = New System.Drawing.Size(680, 29)
        Me.pnlURL.TabIndex = 3
        '
        'pnlGo
        '
        Me.pnlGo.Controls.Add(Me.btnGo)
        Me.pnlGo.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlGo.Location = New System.Drawing.Point(638, 0)
        Me.pnlGo.Name = "pnlGo"
        Me.pnlGo.Size = New System.Drawing.Size(40, 27)
        Me.pnlGo.TabIndex = 42
        '
        'btnGo
        '
        Me.btnGo.Location = New System.Drawing.Point(2, 2)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(36, 23)
        Me.btnGo.TabIndex = 1
        Me.btnGo.Text = "Go"
        Me.btnGo.UseVisualStyleBackColor = True
        '
        'cboURL
        '
        Me.cboURL.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboURL.ContextMenuStrip = Me.cmsURLs
        Me.cboURL.FormattingEnabled = True
        Me.cboURL.Location = New System.Drawing.Point(70, 3)
        Me.cboURL.Name = "cboURL"
        Me.cboURL.Size = New System.Drawing.Size(564, 21)
        Me.cboURL.TabIndex = 0
        '
        'cmsURLs
        '
        Me.cmsURLs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemoveTarget, Me.tsmClearTargets, Me.tsmEditTargets})
        Me.cmsURLs.Name = "cmsTargets"
        Me.cmsURLs.Size = New System.Drawing.Size(147, 70)
        '
        'tsmRemoveTarget
        '
        Me.tsmRemoveTarget.Name = "tsmRemoveTarget"
        Me.tsmRemoveTarget.Size = New System.Drawing.Size(146, 22)
        Me.tsmRemoveTarget.Text = "Remove URL"
        '
        'tsmClearTargets
        '
        Me.tsmClearTargets.Name = "tsmClearTargets"
        Me.tsmClearTargets.Size = New System.Drawing.Size(146, 22)
        Me.tsmClearTargets.Text = "Clear URL"
        '
        'tsmEditTargets
        '
        Me.tsmEditTargets.Name = "tsmEditTargets"
        Me.tsmEditTargets.Size = New System.Drawing.Size(146, 22)
        Me.tsmEditTargets.Text = "Edit URL..."
        '
        'lblTargetHeader
        '
        Me.lblTargetHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblTargetHeader.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTargetHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTargetHeader.ForeColor = System.Drawing.Color.White
        Me.lblTargetHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblTargetHeader.Name = "lblTargetHeader"
        Me.lblTargetHeader.Size = New System.Drawing.Size(67, 27)
        Me.lblTargetHeader.TabIndex = 41
        Me.lblTargetHeader.Text = " Find URL:"
        Me.lblTargetHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlRankings
        '
        Me.pnlRankings.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRankings.Controls.Add(Me.txtRanks)
        Me.pnlRankings.Controls.Add(Me.lblRankingsHeader)
        Me.pnlRankings.Location = New System.Drawing.Point(6, 424)
        Me.pnlRankings.Name = "pnlRankings"
        Me.pnlRankings.Size = New System.Drawing.Size(680, 252)
        Me.pnlRankings.TabIndex = 4
        '
        'txtRanks
        '
        Me.txtRanks.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRanks.Location = New System.Drawing.Point(3, 23)
        Me.txtRanks.Multiline = True
        Me.txtRanks.Name = "txtRanks"
        Me.txtRanks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRanks.Size = New System.Drawing.Size(672, 224)
        Me.txtRanks.TabIndex = 0
        '
        'lblRankingsHeader
        '
        Me.lblRankingsHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblRankingsHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRankingsHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRankingsHeader.ForeColor = System.Drawing.Color.White
        Me.lblRankingsHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblRankingsHeader.Name = "lblRankingsHeader"
        Me.lblRankingsHeader.Size = New System.Drawing.Size(678, 20)
        Me.lblRankingsHeader.TabIndex = 41
        Me.lblRankingsHeader.Text = "Rankings for:"
        Me.lblRankingsHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmEdit})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(692, 24)
        Me.mnuMain.TabIndex = 1001
        Me.mnuMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPrintRankings, Me.tsmPrintPreviewRankings, Me.tsmPageSetup, Me.Sep1, Me.tsmExportRankings, Me.ToolStripMenuItem1, Me.tsmExitSiteRanker})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmFile.Text = "File"
        '
        'tsmPrintRankings
        '
        Me.tsmPrintRankings.Name = "tsmPrintRankings"
        Me.tsmPrintRankings.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.tsmPrintRankings.Size = New System.Drawing.Size(213, 22)
        Me.tsmPrintRankings.Text = "&Print Rankings..."
        '
        'tsmPrintPreviewRankings
        '
        Me.tsmPrintPreviewRankings.Name = "tsmPrintPreviewRankings"
        Me.tsmPrintPreviewRankings.Size = New System.Drawing.Size(213, 22)
        Me.tsmPrintPreviewRankings.Text = "Print Pre&view Rankings..."
        '
        'tsmPageSetup
        '
        Me.tsmPageSetup.Name = "tsmPageSetup"
        Me.tsmPageSetup.Size = New System.Drawing.Size(213, 22)
        Me.tsmPageSetup.Text = "Page Setup..."
        '
        'Sep1
        '
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(210, 6)
        '
        'tsmExportRankings
        '
        Me.tsmExportRankings.Name = "tsmExportRankings"
        Me.tsmExportRankings.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.tsmExportRankings.Size = New System.Drawing.Size(213, 22)
        Me.tsmExportRankings.Text = "Exp&ort Rankings..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(210, 6)
        '
        'tsmExitSiteRanker
        '
        Me.tsmExitSiteRanker.Name = "tsmExitSiteRanker"
        Me.tsmExitSiteRanker.Size = New System.Drawing.Size(213, 22)
        Me.tsmExitSiteRanker.Text = "E&xit SiteRanker"
        '
        'tsmEdit
        '
        Me.tsmEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tamCopyRankings, Me.tsmClearRankings})
        Me.tsmEdit.Name = "tsmEdit"
        Me.tsmEdit.Size = New System.Drawing.Size(37, 20)
        Me.tsmEdit.Text = "Edit"
        '
        'tamCopyRankings
        '
        Me.tamCopyRankings.Name = "tamCopyRankings"
        Me.tamCopyRankings.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tamCopyRankings.Size = New System.Drawing.Size(195, 22)
        Me.tamCopyRankings.Text = "&Copy Rankings"
        '
        'tsmClearRankings
        '
        Me.tsmClearRankings.Name = "tsmClearRankings"
        Me.tsmClearRankings.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
        Me.tsmClearRankings.Size = New System.Drawing.Size(195, 22)
        Me.tsmClearRankings.Text = "C&lear Rankings"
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
        'frmSiteRank
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.ClientSize = New System.Drawing.Size(692, 713)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.pnlRankings)
        Me.Controls.Add(Me.pnlURL)
        Me.Controls.Add(Me.pnlSearchHistory)
        Me.Controls.Add(Me.pnlSearches)
        Me.Controls.Add(Me.pnlFolders)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlBottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.MinimumSize = New System.Drawing.Size(700, 540)
        Me.Name = "frmSiteRank"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SiteRanker"
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlAdvanced.ResumeLayout(False)
        Me.pnlAdvanced.PerformLayout()
        Me.pnlSimple.ResumeLayout(False)
        Me.pnlSimple.PerformLayout()
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlSearches.ResumeLayout(False)
        Me.pnlFolders.ResumeLayout(False)
        Me.pnlSearchHistory.ResumeLayout(False)
        Me.pnlURL.ResumeLayout(False)
        Me.pnlGo.ResumeLayout(False)
        Me.cmsURLs.ResumeLayout(False)
        Me.pnlRankings.ResumeLayout(False)
        Me.pnlRankings.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSearchHeader As System.Windows.Forms.Label
    Friend WithEvents lblSearchType As System.Windows.Forms.Label
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlSearches As System.Windows.Forms.Panel
    Friend WithEvents lblFolderHeader As System.Windows.Forms.Label
    Friend WithEvents pnlFolders As System.Windows.Forms.Panel
    Friend WithEvents lblSavedHeader As System.Windows.Forms.Label
    Friend WithEvents tvwFolders As System.Windows.Forms.TreeView
    Friend WithEvents pnlSearchHistory As System.Windows.Forms.Panel
    Friend WithEvents lblSearchHistory As System.Windows.Forms.Label
    Friend WithEvents cboSearchHistory As System.Windows.Forms.ComboBox
    Friend WithEvents pnlURL As System.Windows.Forms.Panel
    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents cboURL As System.Windows.Forms.ComboBox
    Friend WithEvents lblTargetHeader As System.Windows.Forms.Label
    Friend WithEvents pnlRankings As System.Windows.Forms.Panel
    Friend WithEvents txtRanks As System.Windows.Forms.TextBox
    Friend WithEvents lblRankingsHeader As System.Windows.Forms.Label
    Friend WithEvents cmsURLs As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmRemoveTarget As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClearTargets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEditTargets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlGo As System.Windows.Forms.Panel
    Friend WithEvents lvwSearches As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlSimple As System.Windows.Forms.Panel
    Friend WithEvents lblSimpleDesc As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblSimpleGroup As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTarget As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents lblAdvancedDesc As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblAdvancedGroup As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExportRankings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintRankings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintPreviewRankings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmExitSiteRanker As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tamCopyRankings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClearRankings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents pdPrint As System.Drawing.Printing.PrintDocument
    Friend WithEvents psdPrint As System.Windows.Forms.PageSetupDialog
    Friend WithEvents dlgPrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
End Class
