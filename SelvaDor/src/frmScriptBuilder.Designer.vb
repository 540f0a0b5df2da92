<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScriptBuilder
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScriptBuilder))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Results")
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblCommands = New System.Windows.Forms.Label()
        Me.pnlScript = New System.Windows.Forms.Panel()
        Me.txtScript = New System.Windows.Forms.TextBox()
        Me.lblScriptHeader = New System.Windows.Forms.Label()
        Me.pnlScriptCommands = New System.Windows.Forms.Panel()
        Me.pnlInsertCommands = New System.Windows.Forms.Panel()
        Me.btnSemiColon = New System.Windows.Forms.Button()
        Me.btnInsertLine = New System.Windows.Forms.Button()
        Me.lblCommandSyntax = New System.Windows.Forms.Label()
        Me.lblCommandHelp = New System.Windows.Forms.Label()
        Me.cboCommands = New System.Windows.Forms.ComboBox()
        Me.btnGo = New System.Windows.Forms.Button()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmNewScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmOpenScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmSaveScriptAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmPrintScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrintPreviewScript = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPageSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.Sep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmExitScriptMonitor = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgPrint = New System.Windows.Forms.PrintDialog()
        Me.pdPrint = New System.Drawing.Printing.PrintDocument()
        Me.psdPrint = New System.Windows.Forms.PageSetupDialog()
        Me.dlgPrintPreview = New System.Windows.Forms.PrintPreviewDialog()
        Me.lblAdvancedDesc = New System.Windows.Forms.Label()
        Me.lblSimpleDesc = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pnlSimple = New System.Windows.Forms.Panel()
        Me.lblSimpleGroup = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTarget = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblSearchType = New System.Windows.Forms.Label()
        Me.lblSearchHeader = New System.Windows.Forms.Label()
        Me.pnlSearch = New System.Windows.Forms.Panel()
        Me.pnlAdvanced = New System.Windows.Forms.Panel()
        Me.lblAdvancedGroup = New System.Windows.Forms.Label()
        Me.lblFolderHeader = New System.Windows.Forms.Label()
        Me.pnlFolders = New System.Windows.Forms.Panel()
        Me.lblSavedHeader = New System.Windows.Forms.Label()
        Me.tvwFolders = New System.Windows.Forms.TreeView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwSearches = New System.Windows.Forms.ListView()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.pnlCommands = New System.Windows.Forms.Panel()
        Me.lblLine = New System.Windows.Forms.Label()
        Me.pnlSearches = New System.Windows.Forms.Panel()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.dlgOpenScript = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSaveScript = New System.Windows.Forms.SaveFileDialog()
        Me.pnlGroups = New System.Windows.Forms.Panel()
        Me.tsMain = New System.Windows.Forms.ToolStrip()
        Me.tscGroups = New System.Windows.Forms.ToolStripComboBox()
        Me.tscProviders = New System.Windows.Forms.ToolStripComboBox()
        Me.pnlTargets = New System.Windows.Forms.Panel()
        Me.pnlTargetButtons = New System.Windows.Forms.Panel()
        Me.btnInsertTarget = New System.Windows.Forms.Button()
        Me.btnPipe = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboTarget = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboTargetTypes = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tsbGroups = New System.Windows.Forms.ToolStripButton()
        Me.tsbProviders = New System.Windows.Forms.ToolStripButton()
        Me.pnlScript.SuspendLayout()
        Me.pnlScriptCommands.SuspendLayout()
        Me.pnlInsertCommands.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.pnlSimple.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlAdvanced.SuspendLayout()
        Me.pnlFolders.SuspendLayout()
        Me.pnlCommands.SuspendLayout()
        Me.pnlSearches.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlGroups.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.pnlTargets.SuspendLayout()
        Me.pnlTargetButtons.SuspendLayout()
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
        'lblCommands
        '
        Me.lblCommands.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblCommands.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCommands.ForeColor = System.Drawing.Color.White
        Me.lblCommands.Location = New System.Drawing.Point(0, 0)
        Me.lblCommands.Name = "lblCommands"
        Me.lblCommands.Size = New System.Drawing.Size(121, 25)
        Me.lblCommands.TabIndex = 41
        Me.lblCommands.Text = " Script Commands:"
        Me.lblCommands.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlScript
        '
        Me.pnlScript.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlScript.Controls.Add(Me.txtScript)
        Me.pnlScript.Controls.Add(Me.lblScriptHeader)
        Me.pnlScript.Location = New System.Drawing.Point(6, 370)
        Me.pnlScript.Name = "pnlScript"
        Me.pnlScript.Size = New System.Drawing.Size(682, 252)
        Me.pnlScript.TabIndex = 4
        '
        'txtScript
        '
        Me.txtScript.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtScript.AcceptsReturn = True
        Me.txtScript.Location = New System.Drawing.Point(3, 23)
        Me.txtScript.Multiline = True
        Me.txtScript.Name = "txtScript"
        Me.txtScript.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtScript.Size = New System.Drawing.Size(674, 224)
        Me.txtScript.TabIndex = 0
        '
        'lblScriptHeader
        '
        Me.lblScriptHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblScriptHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblScriptHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblScriptHeader.ForeColor = System.Drawing.Color.White
        Me.lblScriptHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblScriptHeader.Name = "lblScriptHeader"
        Me.lblScriptHeader.Size = New System.Drawing.Size(680, 20)
        Me.lblScriptHeader.TabIndex = 41
        Me.lblScriptHeader.Text = "Script Editor:"
        Me.lblScriptHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlScriptCommands
        '
        Me.pnlScriptCommands.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlScriptCommands.Controls.Add(Me.pnlInsertCommands)
        Me.pnlScriptCommands.Controls.Add(Me.lblCommandSyntax)
        Me.pnlScriptCommands.Controls.Add(Me.lblCommandHelp)
        Me.pnlScriptCommands.Controls.Add(Me.cboCommands)
        Me.pnlScriptCommands.Controls.Add(Me.lblCommands)
        Me.pnlScriptCommands.Location = New System.Drawing.Point(6, 626)
        Me.pnlScriptCommands.Name = "pnlScriptCommands"
        Me.pnlScriptCommands.Size = New System.Drawing.Size(682, 79)
        Me.pnlScriptCommands.TabIndex = 5
        '
        'pnlInsertCommands
        '
        Me.pnlInsertCommands.Controls.Add(Me.btnSemiColon)
        Me.pnlInsertCommands.Controls.Add(Me.btnInsertLine)
        Me.pnlInsertCommands.Location = New System.Drawing.Point(604, 3)
        Me.pnlInsertCommands.Name = "pnlInsertCommands"
        Me.pnlInsertCommands.Size = New System.Drawing.Size(70, 23)
        Me.pnlInsertCommands.TabIndex = 1
        '
        'btnSemiColon
        '
        Me.btnSemiColon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSemiColon.Location = New System.Drawing.Point(0, 0)
        Me.btnSemiColon.Name = "btnSemiColon"
        Me.btnSemiColon.Size = New System.Drawing.Size(23, 23)
        Me.btnSemiColon.TabIndex = 0
        Me.btnSemiColon.Text = ";"
        Me.btnSemiColon.UseVisualStyleBackColor = True
        '
        'btnInsertLine
        '
        Me.btnInsertLine.Location = New System.Drawing.Point(29, 0)
        Me.btnInsertLine.Name = "btnInsertLine"
        Me.btnInsertLine.Size = New System.Drawing.Size(42, 23)
        Me.btnInsertLine.TabIndex = 1
        Me.btnInsertLine.Text = "Insert"
        Me.btnInsertLine.UseVisualStyleBackColor = True
        '
        'lblCommandSyntax
        '
        Me.lblCommandSyntax.AutoEllipsis = True
        Me.lblCommandSyntax.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCommandSyntax.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommandSyntax.Location = New System.Drawing.Point(249, 3)
        Me.lblCommandSyntax.Name = "lblCommandSyntax"
        Me.lblCommandSyntax.Size = New System.Drawing.Size(350, 22)
        Me.lblCommandSyntax.TabIndex = 43
        Me.lblCommandSyntax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCommandHelp
        '
        Me.lblCommandHelp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblCommandHelp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCommandHelp.Location = New System.Drawing.Point(5, 30)
        Me.lblCommandHelp.Name = "lblCommandHelp"
        Me.lblCommandHelp.Size = New System.Drawing.Size(670, 42)
        Me.lblCommandHelp.TabIndex = 42
        '
        'cboCommands
        '
        Me.cboCommands.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCommands.FormattingEnabled = True
        Me.cboCommands.Location = New System.Drawing.Point(127, 3)
        Me.cboCommands.Name = "cboCommands"
        Me.cboCommands.Size = New System.Drawing.Size(116, 21)
        Me.cboCommands.Sorted = True
        Me.cboCommands.TabIndex = 0
        '
        'btnGo
        '
        Me.btnGo.Location = New System.Drawing.Point(4, 3)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(85, 23)
        Me.btnGo.TabIndex = 1
        Me.btnGo.Text = "Run Script"
        Me.btnGo.UseVisualStyleBackColor = True
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(692, 24)
        Me.mnuMain.TabIndex = 1009
        Me.mnuMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNewScript, Me.tsmOpenScript, Me.tsmSaveScript, Me.tsmSaveScriptAs, Me.ToolStripMenuItem1, Me.tsmPrintScript, Me.tsmPrintPreviewScript, Me.tsmPageSetup, Me.Sep1, Me.tsmExitScriptMonitor})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmFile.Text = "File"
        '
        'tsmNewScript
        '
        Me.tsmNewScript.Name = "tsmNewScript"
        Me.tsmNewScript.Size = New System.Drawing.Size(193, 22)
        Me.tsmNewScript.Text = "&New Script"
        '
        'tsmOpenScript
        '
        Me.tsmOpenScript.Name = "tsmOpenScript"
        Me.tsmOpenScript.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpenScript.Size = New System.Drawing.Size(193, 22)
        Me.tsmOpenScript.Text = "&Open Script..."
        '
        'tsmSaveScript
        '
        Me.tsmSaveScript.Name = "tsmSaveScript"
        Me.tsmSaveScript.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSaveScript.Size = New System.Drawing.Size(193, 22)
        Me.tsmSaveScript.Text = "&Save Script..."
        '
        'tsmSaveScriptAs
        '
        Me.tsmSaveScriptAs.Name = "tsmSaveScriptAs"
        Me.tsmSaveScriptAs.Size = New System.Drawing.Size(193, 22)
        Me.tsmSaveScriptAs.Text = "Save Script &As..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(190, 6)
        '
        'tsmPrintScript
        '
        Me.tsmPrintScript.Name = "tsmPrintScript"
        Me.tsmPrintScript.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.tsmPrintScript.Size = New System.Drawing.Size(193, 22)
        Me.tsmPrintScript.Text = "&Print Script..."
        '
        'tsmPrintPreviewScript
        '
        Me.tsmPrintPreviewScript.Name = "tsmPrintPreviewScript"
        Me.tsmPrintPreviewScript.Size = New System.Drawing.Size(193, 22)
        Me.tsmPrintPreviewScript.Text = "Print Pre&view Script..."
        '
        'tsmPageSetup
        '
        Me.tsmPageSetup.Name = "tsmPageSetup"
        Me.tsmPageSetup.Size = New System.Drawing.Size(193, 22)
        Me.tsmPageSetup.Text = "Page Setup..."
        '
        'Sep1
        '
        Me.Sep1.Name = "Sep1"
        Me.Sep1.Size = New System.Drawing.Size(190, 6)
        '
        'tsmExitScriptMonitor
        '
        Me.tsmExitScriptMonitor.Name = "tsmExitScriptMonitor"
        Me.tsmExitScriptMonitor.Size = New System.Drawing.Size(193, 22)
        Me.tsmExitScriptMonitor.Text = "E&xit Script Builder"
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
        'lblAdvancedDesc
        '
        Me.lblAdvancedDesc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblAdvancedDesc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblAdvancedDesc.Location = New System.Drawing.Point(80, 39)
        Me.lblAdvancedDesc.Name = "lblAdvancedDesc"
        Me.lblAdvancedDesc.Size = New System.Drawing.Size(280, 58)
        Me.lblAdvancedDesc.TabIndex = 53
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
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 39)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Description"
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
        Me.pnlSimple.Size = New System.Drawing.Size(367, 104)
        Me.pnlSimple.TabIndex = 47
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
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(73, 13)
        Me.Label7.TabIndex = 50
        Me.Label7.Text = "Search Group"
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
        'pnlSearch
        '
        Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearch.Controls.Add(Me.lblSearchType)
        Me.pnlSearch.Controls.Add(Me.Label1)
        Me.pnlSearch.Controls.Add(Me.lblSearchHeader)
        Me.pnlSearch.Controls.Add(Me.pnlSimple)
        Me.pnlSearch.Controls.Add(Me.pnlAdvanced)
        Me.pnlSearch.Location = New System.Drawing.Point(316, 174)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(372, 160)
        Me.pnlSearch.TabIndex = 1008
        '
        'pnlAdvanced
        '
        Me.pnlAdvanced.Controls.Add(Me.lblAdvancedDesc)
        Me.pnlAdvanced.Controls.Add(Me.Label8)
        Me.pnlAdvanced.Controls.Add(Me.lblAdvancedGroup)
        Me.pnlAdvanced.Controls.Add(Me.Label7)
        Me.pnlAdvanced.Location = New System.Drawing.Point(4, 53)
        Me.pnlAdvanced.Name = "pnlAdvanced"
        Me.pnlAdvanced.Size = New System.Drawing.Size(367, 104)
        Me.pnlAdvanced.TabIndex = 48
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
        Me.pnlFolders.Location = New System.Drawing.Point(6, 28)
        Me.pnlFolders.Name = "pnlFolders"
        Me.pnlFolders.Size = New System.Drawing.Size(304, 218)
        Me.pnlFolders.TabIndex = 0
        '
        'lblSavedHeader
        '
        Me.lblSavedHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSavedHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSavedHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSavedHeader.ForeColor = System.Drawing.Color.White
        Me.lblSavedHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblSavedHeader.Name = "lblSavedHeader"
        Me.lblSavedHeader.Size = New System.Drawing.Size(302, 20)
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
        TreeNode1.Name = "Node0"
        TreeNode1.Text = "Results"
        Me.tvwFolders.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.tvwFolders.Size = New System.Drawing.Size(294, 188)
        Me.tvwFolders.TabIndex = 0
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Added"
        Me.ColumnHeader2.Width = 135
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 205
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
        Me.lvwSearches.TabIndex = 0
        Me.lvwSearches.UseCompatibleStateImageBehavior = False
        Me.lvwSearches.View = System.Windows.Forms.View.Details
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
        'pnlSearches
        '
        Me.pnlSearches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearches.Controls.Add(Me.lvwSearches)
        Me.pnlSearches.Controls.Add(Me.lblFolderHeader)
        Me.pnlSearches.Location = New System.Drawing.Point(316, 28)
        Me.pnlSearches.Name = "pnlSearches"
        Me.pnlSearches.Size = New System.Drawing.Size(372, 142)
        Me.pnlSearches.TabIndex = 1
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnGo)
        Me.pnlBottom.Controls.Add(Me.pnlCommands)
        Me.pnlBottom.Controls.Add(Me.lblLine)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 708)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(692, 30)
        Me.pnlBottom.TabIndex = 6
        '
        'dlgOpenScript
        '
        Me.dlgOpenScript.Filter = "Scripts (*.scr)|*.scr|All Files|*.*"
        '
        'dlgSaveScript
        '
        Me.dlgSaveScript.Filter = "Scripts (*.scr)|*.scr|All Files|*.*"
        '
        'pnlGroups
        '
        Me.pnlGroups.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGroups.Controls.Add(Me.tsMain)
        Me.pnlGroups.Location = New System.Drawing.Point(6, 340)
        Me.pnlGroups.Name = "pnlGroups"
        Me.pnlGroups.Size = New System.Drawing.Size(682, 25)
        Me.pnlGroups.TabIndex = 3
        '
        'tsMain
        '
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbGroups, Me.tscGroups, Me.tsbProviders, Me.tscProviders})
        Me.tsMain.Location = New System.Drawing.Point(0, 0)
        Me.tsMain.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(680, 25)
        Me.tsMain.TabIndex = 0
        Me.tsMain.TabStop = True
        Me.tsMain.Text = "ToolStrip1"
        '
        'tscGroups
        '
        Me.tscGroups.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tscGroups.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.tscGroups.AutoSize = False
        Me.tscGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscGroups.DropDownWidth = 240
        Me.tscGroups.Name = "tscGroups"
        Me.tscGroups.Size = New System.Drawing.Size(350, 21)
        '
        'tscProviders
        '
        Me.tscProviders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscProviders.Name = "tscProviders"
        Me.tscProviders.Size = New System.Drawing.Size(190, 25)
        '
        'pnlTargets
        '
        Me.pnlTargets.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTargets.Controls.Add(Me.pnlTargetButtons)
        Me.pnlTargets.Controls.Add(Me.Label5)
        Me.pnlTargets.Controls.Add(Me.cboTarget)
        Me.pnlTargets.Controls.Add(Me.Label4)
        Me.pnlTargets.Controls.Add(Me.cboTargetTypes)
        Me.pnlTargets.Controls.Add(Me.Label2)
        Me.pnlTargets.Location = New System.Drawing.Point(5, 250)
        Me.pnlTargets.Name = "pnlTargets"
        Me.pnlTargets.Size = New System.Drawing.Size(304, 84)
        Me.pnlTargets.TabIndex = 2
        '
        'pnlTargetButtons
        '
        Me.pnlTargetButtons.Controls.Add(Me.btnInsertTarget)
        Me.pnlTargetButtons.Controls.Add(Me.btnPipe)
        Me.pnlTargetButtons.Location = New System.Drawing.Point(224, 24)
        Me.pnlTargetButtons.Name = "pnlTargetButtons"
        Me.pnlTargetButtons.Size = New System.Drawing.Size(70, 23)
        Me.pnlTargetButtons.TabIndex = 2
        '
        'btnInsertTarget
        '
        Me.btnInsertTarget.Location = New System.Drawing.Point(29, 0)
        Me.btnInsertTarget.Name = "btnInsertTarget"
        Me.btnInsertTarget.Size = New System.Drawing.Size(42, 23)
        Me.btnInsertTarget.TabIndex = 1
        Me.btnInsertTarget.Text = "Insert"
        Me.btnInsertTarget.UseVisualStyleBackColor = True
        '
        'btnPipe
        '
        Me.btnPipe.Location = New System.Drawing.Point(0, 0)
        Me.btnPipe.Name = "btnPipe"
        Me.btnPipe.Size = New System.Drawing.Size(23, 23)
        Me.btnPipe.TabIndex = 0
        Me.btnPipe.Text = "|"
        Me.btnPipe.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "History"
        '
        'cboTarget
        '
        Me.cboTarget.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTarget.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTarget.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTarget.FormattingEnabled = True
        Me.cboTarget.Location = New System.Drawing.Point(45, 54)
        Me.cboTarget.Name = "cboTarget"
        Me.cboTarget.Size = New System.Drawing.Size(250, 21)
        Me.cboTarget.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Type"
        '
        'cboTargetTypes
        '
        Me.cboTargetTypes.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTargetTypes.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTargetTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTargetTypes.FormattingEnabled = True
        Me.cboTargetTypes.Items.AddRange(New Object() {"Simple", "Advanced - All", "Advanced - Any", "Advanced - Exact", "Advanced - None", "Advanced - Language", "Advanced - Region", "Advanced - Age", "Advanced - Content", "Advanced - Domain", "Advanced - Location", "Advanced - Format", "Advanced - Links"})
        Me.cboTargetTypes.Location = New System.Drawing.Point(45, 25)
        Me.cboTargetTypes.Name = "cboTargetTypes"
        Me.cboTargetTypes.Size = New System.Drawing.Size(174, 21)
        Me.cboTargetTypes.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(302, 20)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "Search Target History"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tsbGroups
        '
        Me.tsbGroups.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbGroups.Image = CType(resources.GetObject("tsbGroups.Image"), System.Drawing.Image)
        Me.tsbGroups.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbGroups.Name = "tsbGroups"
        Me.tsbGroups.Size = New System.Drawing.Size(45, 22)
        Me.tsbGroups.Text = "Groups"
        '
        'tsbProviders
        '
        Me.tsbProviders.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbProviders.Image = CType(resources.GetObject("tsbProviders.Image"), System.Drawing.Image)
        Me.tsbProviders.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbProviders.Name = "tsbProviders"
        Me.tsbProviders.Size = New System.Drawing.Size(56, 22)
        Me.tsbProviders.Text = "Providers"
        '
        'frmScriptBuilder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(692, 738)
        Me.Controls.Add(Me.pnlTargets)
        Me.Controls.Add(Me.pnlGroups)
        Me.Controls.Add(Me.pnlScript)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.pnlScriptCommands)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlFolders)
        Me.Controls.Add(Me.pnlSearches)
        Me.Controls.Add(Me.pnlBottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(700, 650)
        Me.Name = "frmScriptBuilder"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Script Builder"
        Me.pnlScript.ResumeLayout(False)
        Me.pnlScript.PerformLayout()
        Me.pnlScriptCommands.ResumeLayout(False)
        Me.pnlInsertCommands.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.pnlSimple.ResumeLayout(False)
        Me.pnlSimple.PerformLayout()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlAdvanced.ResumeLayout(False)
        Me.pnlAdvanced.PerformLayout()
        Me.pnlFolders.ResumeLayout(False)
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlSearches.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlGroups.ResumeLayout(False)
        Me.pnlGroups.PerformLayout()
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.pnlTargets.ResumeLayout(False)
        Me.pnlTargets.PerformLayout()
        Me.pnlTargetButtons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCommands As System.Windows.Forms.Label
    Friend WithEvents pnlScript As System.Windows.Forms.Panel
    Friend WithEvents txtScript As System.Windows.Forms.TextBox
    Friend WithEvents lblScriptHeader As System.Windows.Forms.Label
    Friend WithEvents pnlScriptCommands As System.Windows.Forms.Panel
    Friend WithEvents btnGo As System.Windows.Forms.Button
    Friend WithEvents cboCommands As System.Windows.Forms.ComboBox
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintPreviewScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmExitScriptMonitor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents pdPrint As System.Drawing.Printing.PrintDocument
    Friend WithEvents psdPrint As System.Windows.Forms.PageSetupDialog
    Friend WithEvents dlgPrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents lblAdvancedDesc As System.Windows.Forms.Label
    Friend WithEvents lblSimpleDesc As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnlSimple As System.Windows.Forms.Panel
    Friend WithEvents lblSimpleGroup As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTarget As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblSearchType As System.Windows.Forms.Label
    Friend WithEvents lblSearchHeader As System.Windows.Forms.Label
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents lblAdvancedGroup As System.Windows.Forms.Label
    Friend WithEvents lblFolderHeader As System.Windows.Forms.Label
    Friend WithEvents pnlFolders As System.Windows.Forms.Panel
    Friend WithEvents lblSavedHeader As System.Windows.Forms.Label
    Friend WithEvents tvwFolders As System.Windows.Forms.TreeView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwSearches As System.Windows.Forms.ListView
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents pnlSearches As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents tsmOpenScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dlgOpenScript As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSaveScript As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tsmNewScript As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveScriptAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnInsertLine As System.Windows.Forms.Button
    Friend WithEvents lblCommandHelp As System.Windows.Forms.Label
    Friend WithEvents lblCommandSyntax As System.Windows.Forms.Label
    Friend WithEvents pnlGroups As System.Windows.Forms.Panel
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tscProviders As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscGroups As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents pnlTargets As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboTarget As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboTargetTypes As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnInsertTarget As System.Windows.Forms.Button
    Friend WithEvents pnlTargetButtons As System.Windows.Forms.Panel
    Friend WithEvents btnPipe As System.Windows.Forms.Button
    Friend WithEvents pnlInsertCommands As System.Windows.Forms.Panel
    Friend WithEvents btnSemiColon As System.Windows.Forms.Button
    Friend WithEvents tsbGroups As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbProviders As System.Windows.Forms.ToolStripButton
End Class
