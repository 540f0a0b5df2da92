<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColorFont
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmColorFont))
        Me.btnApply = New System.Windows.Forms.Button
        Me.lstStdColors = New System.Windows.Forms.ListBox
        Me.btnReset = New System.Windows.Forms.Button
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.btnProgramDefaults = New System.Windows.Forms.Button
        Me.pnlOKCancel = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblLine = New System.Windows.Forms.Label
        Me.pnlColors = New System.Windows.Forms.Panel
        Me.pnlColorSets = New System.Windows.Forms.Panel
        Me.btnCustom = New System.Windows.Forms.Button
        Me.optWebColors = New System.Windows.Forms.RadioButton
        Me.optStandardColors = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblColorsHeader = New System.Windows.Forms.Label
        Me.lstWebColors = New System.Windows.Forms.ListBox
        Me.pnlFonts = New System.Windows.Forms.Panel
        Me.pnlFontStyles = New System.Windows.Forms.Panel
        Me.lblFontSize = New System.Windows.Forms.Label
        Me.cboFontSize = New System.Windows.Forms.ComboBox
        Me.chkUnderline = New System.Windows.Forms.CheckBox
        Me.chkBold = New System.Windows.Forms.CheckBox
        Me.lblStyle = New System.Windows.Forms.Label
        Me.lblFontsHeader = New System.Windows.Forms.Label
        Me.lstFonts = New System.Windows.Forms.ListBox
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmNewTheme = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenTheme = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveTheme = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveThemeAs = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.cboSearchFor = New System.Windows.Forms.ComboBox
        Me.lblLabels = New System.Windows.Forms.Label
        Me.pnlGroups = New System.Windows.Forms.Panel
        Me.tvwSidelist = New System.Windows.Forms.TreeView
        Me.imlGroups = New System.Windows.Forms.ImageList(Me.components)
        Me.lblSidelistHeader = New System.Windows.Forms.Label
        Me.pnlElements = New System.Windows.Forms.Panel
        Me.ElementName = New System.Windows.Forms.Label
        Me.lblElement = New System.Windows.Forms.Label
        Me.optSetFoundBy = New System.Windows.Forms.RadioButton
        Me.lblSetGroupTree = New System.Windows.Forms.Label
        Me.optSetURL = New System.Windows.Forms.RadioButton
        Me.optSetGroupTreeFore = New System.Windows.Forms.RadioButton
        Me.optSetDescription = New System.Windows.Forms.RadioButton
        Me.optSetGroupTreeBack = New System.Windows.Forms.RadioButton
        Me.optSetTitle = New System.Windows.Forms.RadioButton
        Me.optSetTextBack = New System.Windows.Forms.RadioButton
        Me.lblSetResultText = New System.Windows.Forms.Label
        Me.optSetCboFore = New System.Windows.Forms.RadioButton
        Me.optSetCboBack = New System.Windows.Forms.RadioButton
        Me.lblSetSearchCbo = New System.Windows.Forms.Label
        Me.optSetPanelFore = New System.Windows.Forms.RadioButton
        Me.optSetPanelBack = New System.Windows.Forms.RadioButton
        Me.lblSetSearchPanels = New System.Windows.Forms.Label
        Me.lblSetGroupHead = New System.Windows.Forms.Label
        Me.optSetGroupHeadFore = New System.Windows.Forms.RadioButton
        Me.optSetGroupHeadBack = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.pnlResults = New System.Windows.Forms.Panel
        Me.rtfResults = New System.Windows.Forms.RichTextBox
        Me.dlgOpenTheme = New System.Windows.Forms.OpenFileDialog
        Me.dlgSaveTheme = New System.Windows.Forms.SaveFileDialog
        Me.pnlCommands.SuspendLayout()
        Me.pnlOKCancel.SuspendLayout()
        Me.pnlColors.SuspendLayout()
        Me.pnlColorSets.SuspendLayout()
        Me.pnlFonts.SuspendLayout()
        Me.pnlFontStyles.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlGroups.SuspendLayout()
        Me.pnlElements.SuspendLayout()
        Me.pnlResults.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(12, 6)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 0
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'lstStdColors
        '
        Me.lstStdColors.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstStdColors.FormattingEnabled = True
        Me.lstStdColors.Location = New System.Drawing.Point(3, 23)
        Me.lstStdColors.Name = "lstStdColors"
        Me.lstStdColors.Size = New System.Drawing.Size(240, 264)
        Me.lstStdColors.TabIndex = 0
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(117, 6)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 23)
        Me.btnReset.TabIndex = 1
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.btnProgramDefaults)
        Me.pnlCommands.Controls.Add(Me.pnlOKCancel)
        Me.pnlCommands.Controls.Add(Me.lblLine)
        Me.pnlCommands.Controls.Add(Me.btnReset)
        Me.pnlCommands.Controls.Add(Me.btnApply)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 679)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(892, 33)
        Me.pnlCommands.TabIndex = 4
        '
        'btnProgramDefaults
        '
        Me.btnProgramDefaults.Location = New System.Drawing.Point(222, 6)
        Me.btnProgramDefaults.Name = "btnProgramDefaults"
        Me.btnProgramDefaults.Size = New System.Drawing.Size(102, 23)
        Me.btnProgramDefaults.TabIndex = 3
        Me.btnProgramDefaults.Text = "Program Defaults"
        Me.btnProgramDefaults.UseVisualStyleBackColor = True
        '
        'pnlOKCancel
        '
        Me.pnlOKCancel.Controls.Add(Me.btnCancel)
        Me.pnlOKCancel.Controls.Add(Me.btnOK)
        Me.pnlOKCancel.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlOKCancel.Location = New System.Drawing.Point(729, 1)
        Me.pnlOKCancel.Name = "pnlOKCancel"
        Me.pnlOKCancel.Size = New System.Drawing.Size(163, 32)
        Me.pnlOKCancel.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(89, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(54, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(20, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(54, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblLine
        '
        Me.lblLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLine.Location = New System.Drawing.Point(0, 0)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(892, 1)
        Me.lblLine.TabIndex = 1
        '
        'pnlColors
        '
        Me.pnlColors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlColors.Controls.Add(Me.pnlColorSets)
        Me.pnlColors.Controls.Add(Me.lblColorsHeader)
        Me.pnlColors.Controls.Add(Me.lstStdColors)
        Me.pnlColors.Controls.Add(Me.lstWebColors)
        Me.pnlColors.Location = New System.Drawing.Point(276, 265)
        Me.pnlColors.Name = "pnlColors"
        Me.pnlColors.Size = New System.Drawing.Size(248, 331)
        Me.pnlColors.TabIndex = 1
        '
        'pnlColorSets
        '
        Me.pnlColorSets.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlColorSets.Controls.Add(Me.btnCustom)
        Me.pnlColorSets.Controls.Add(Me.optWebColors)
        Me.pnlColorSets.Controls.Add(Me.optStandardColors)
        Me.pnlColorSets.Controls.Add(Me.Label2)
        Me.pnlColorSets.Location = New System.Drawing.Point(3, 292)
        Me.pnlColorSets.Name = "pnlColorSets"
        Me.pnlColorSets.Size = New System.Drawing.Size(240, 32)
        Me.pnlColorSets.TabIndex = 1
        '
        'btnCustom
        '
        Me.btnCustom.Location = New System.Drawing.Point(176, 5)
        Me.btnCustom.Name = "btnCustom"
        Me.btnCustom.Size = New System.Drawing.Size(58, 22)
        Me.btnCustom.TabIndex = 2
        Me.btnCustom.Text = "Custom..."
        Me.btnCustom.UseVisualStyleBackColor = True
        '
        'optWebColors
        '
        Me.optWebColors.AutoSize = True
        Me.optWebColors.Location = New System.Drawing.Point(116, 8)
        Me.optWebColors.Name = "optWebColors"
        Me.optWebColors.Size = New System.Drawing.Size(48, 17)
        Me.optWebColors.TabIndex = 1
        Me.optWebColors.Text = "Web"
        Me.optWebColors.UseVisualStyleBackColor = True
        '
        'optStandardColors
        '
        Me.optStandardColors.AutoSize = True
        Me.optStandardColors.Checked = True
        Me.optStandardColors.Location = New System.Drawing.Point(66, 8)
        Me.optStandardColors.Name = "optStandardColors"
        Me.optStandardColors.Size = New System.Drawing.Size(41, 17)
        Me.optStandardColors.TabIndex = 0
        Me.optStandardColors.TabStop = True
        Me.optStandardColors.Text = "Std"
        Me.optStandardColors.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 30)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = " Colors:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblColorsHeader
        '
        Me.lblColorsHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblColorsHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblColorsHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblColorsHeader.ForeColor = System.Drawing.Color.White
        Me.lblColorsHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblColorsHeader.Name = "lblColorsHeader"
        Me.lblColorsHeader.Size = New System.Drawing.Size(246, 20)
        Me.lblColorsHeader.TabIndex = 41
        Me.lblColorsHeader.Text = "Colors"
        Me.lblColorsHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstWebColors
        '
        Me.lstWebColors.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstWebColors.FormattingEnabled = True
        Me.lstWebColors.Location = New System.Drawing.Point(3, 23)
        Me.lstWebColors.Name = "lstWebColors"
        Me.lstWebColors.Size = New System.Drawing.Size(240, 264)
        Me.lstWebColors.TabIndex = 42
        '
        'pnlFonts
        '
        Me.pnlFonts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFonts.Controls.Add(Me.pnlFontStyles)
        Me.pnlFonts.Controls.Add(Me.lblFontsHeader)
        Me.pnlFonts.Controls.Add(Me.lstFonts)
        Me.pnlFonts.Location = New System.Drawing.Point(531, 265)
        Me.pnlFonts.Name = "pnlFonts"
        Me.pnlFonts.Size = New System.Drawing.Size(358, 331)
        Me.pnlFonts.TabIndex = 2
        '
        'pnlFontStyles
        '
        Me.pnlFontStyles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFontStyles.Controls.Add(Me.lblFontSize)
        Me.pnlFontStyles.Controls.Add(Me.cboFontSize)
        Me.pnlFontStyles.Controls.Add(Me.chkUnderline)
        Me.pnlFontStyles.Controls.Add(Me.chkBold)
        Me.pnlFontStyles.Controls.Add(Me.lblStyle)
        Me.pnlFontStyles.Location = New System.Drawing.Point(3, 292)
        Me.pnlFontStyles.Name = "pnlFontStyles"
        Me.pnlFontStyles.Size = New System.Drawing.Size(350, 32)
        Me.pnlFontStyles.TabIndex = 1
        '
        'lblFontSize
        '
        Me.lblFontSize.AutoSize = True
        Me.lblFontSize.Location = New System.Drawing.Point(238, 9)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(27, 13)
        Me.lblFontSize.TabIndex = 45
        Me.lblFontSize.Text = "Size"
        '
        'cboFontSize
        '
        Me.cboFontSize.FormattingEnabled = True
        Me.cboFontSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "32"})
        Me.cboFontSize.Location = New System.Drawing.Point(269, 5)
        Me.cboFontSize.Name = "cboFontSize"
        Me.cboFontSize.Size = New System.Drawing.Size(72, 21)
        Me.cboFontSize.TabIndex = 2
        '
        'chkUnderline
        '
        Me.chkUnderline.AutoSize = True
        Me.chkUnderline.Location = New System.Drawing.Point(144, 8)
        Me.chkUnderline.Name = "chkUnderline"
        Me.chkUnderline.Size = New System.Drawing.Size(71, 17)
        Me.chkUnderline.TabIndex = 1
        Me.chkUnderline.Text = "Underline"
        Me.chkUnderline.UseVisualStyleBackColor = True
        '
        'chkBold
        '
        Me.chkBold.AutoSize = True
        Me.chkBold.Location = New System.Drawing.Point(72, 8)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Size = New System.Drawing.Size(47, 17)
        Me.chkBold.TabIndex = 0
        Me.chkBold.Text = "Bold"
        Me.chkBold.UseVisualStyleBackColor = True
        '
        'lblStyle
        '
        Me.lblStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblStyle.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblStyle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStyle.ForeColor = System.Drawing.Color.White
        Me.lblStyle.Location = New System.Drawing.Point(0, 0)
        Me.lblStyle.Name = "lblStyle"
        Me.lblStyle.Size = New System.Drawing.Size(47, 30)
        Me.lblStyle.TabIndex = 41
        Me.lblStyle.Text = " Style:"
        Me.lblStyle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFontsHeader
        '
        Me.lblFontsHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblFontsHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFontsHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontsHeader.ForeColor = System.Drawing.Color.White
        Me.lblFontsHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblFontsHeader.Name = "lblFontsHeader"
        Me.lblFontsHeader.Size = New System.Drawing.Size(356, 20)
        Me.lblFontsHeader.TabIndex = 41
        Me.lblFontsHeader.Text = "Fonts"
        Me.lblFontsHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstFonts
        '
        Me.lstFonts.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstFonts.FormattingEnabled = True
        Me.lstFonts.Location = New System.Drawing.Point(3, 23)
        Me.lstFonts.Name = "lstFonts"
        Me.lstFonts.Size = New System.Drawing.Size(350, 264)
        Me.lstFonts.TabIndex = 0
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(892, 24)
        Me.mnuMain.TabIndex = 1000
        Me.mnuMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNewTheme, Me.tsmOpenTheme, Me.tsmSaveTheme, Me.tsmSaveThemeAs})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmNewTheme
        '
        Me.tsmNewTheme.Name = "tsmNewTheme"
        Me.tsmNewTheme.Size = New System.Drawing.Size(186, 22)
        Me.tsmNewTheme.Text = "&New Theme"
        '
        'tsmOpenTheme
        '
        Me.tsmOpenTheme.Name = "tsmOpenTheme"
        Me.tsmOpenTheme.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpenTheme.Size = New System.Drawing.Size(186, 22)
        Me.tsmOpenTheme.Text = "&Open Theme"
        '
        'tsmSaveTheme
        '
        Me.tsmSaveTheme.Name = "tsmSaveTheme"
        Me.tsmSaveTheme.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSaveTheme.Size = New System.Drawing.Size(186, 22)
        Me.tsmSaveTheme.Text = "&Save Theme"
        '
        'tsmSaveThemeAs
        '
        Me.tsmSaveThemeAs.Name = "tsmSaveThemeAs"
        Me.tsmSaveThemeAs.Size = New System.Drawing.Size(186, 22)
        Me.tsmSaveThemeAs.Text = "Save Theme &As..."
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearch.Controls.Add(Me.cboSearchFor)
        Me.pnlSearch.Controls.Add(Me.lblLabels)
        Me.pnlSearch.Location = New System.Drawing.Point(276, 27)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(611, 68)
        Me.pnlSearch.TabIndex = 1001
        '
        'cboSearchFor
        '
        Me.cboSearchFor.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSearchFor.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSearchFor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchFor.FormattingEnabled = True
        Me.cboSearchFor.Items.AddRange(New Object() {"DropDowns For All Search Information"})
        Me.cboSearchFor.Location = New System.Drawing.Point(181, 24)
        Me.cboSearchFor.Name = "cboSearchFor"
        Me.cboSearchFor.Size = New System.Drawing.Size(349, 21)
        Me.cboSearchFor.Sorted = True
        Me.cboSearchFor.TabIndex = 205
        Me.cboSearchFor.TabStop = False
        '
        'lblLabels
        '
        Me.lblLabels.Location = New System.Drawing.Point(81, 27)
        Me.lblLabels.Name = "lblLabels"
        Me.lblLabels.Size = New System.Drawing.Size(94, 16)
        Me.lblLabels.TabIndex = 206
        Me.lblLabels.Text = "DropDown Labels"
        Me.lblLabels.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnlGroups
        '
        Me.pnlGroups.Controls.Add(Me.tvwSidelist)
        Me.pnlGroups.Controls.Add(Me.lblSidelistHeader)
        Me.pnlGroups.Location = New System.Drawing.Point(4, 27)
        Me.pnlGroups.Name = "pnlGroups"
        Me.pnlGroups.Size = New System.Drawing.Size(268, 569)
        Me.pnlGroups.TabIndex = 0
        '
        'tvwSidelist
        '
        Me.tvwSidelist.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tvwSidelist.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvwSidelist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwSidelist.FullRowSelect = True
        Me.tvwSidelist.HideSelection = False
        Me.tvwSidelist.HotTracking = True
        Me.tvwSidelist.ImageIndex = 0
        Me.tvwSidelist.ImageList = Me.imlGroups
        Me.tvwSidelist.Location = New System.Drawing.Point(0, 25)
        Me.tvwSidelist.Name = "tvwSidelist"
        Me.tvwSidelist.SelectedImageIndex = 0
        Me.tvwSidelist.Size = New System.Drawing.Size(268, 544)
        Me.tvwSidelist.TabIndex = 999
        Me.tvwSidelist.TabStop = False
        '
        'imlGroups
        '
        Me.imlGroups.ImageStream = CType(resources.GetObject("imlGroups.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGroups.TransparentColor = System.Drawing.Color.WhiteSmoke
        Me.imlGroups.Images.SetKeyName(0, "Folder-c.bmp")
        Me.imlGroups.Images.SetKeyName(1, "Folder-o.bmp")
        Me.imlGroups.Images.SetKeyName(2, "Arrow2.bmp")
        '
        'lblSidelistHeader
        '
        Me.lblSidelistHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSidelistHeader.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSidelistHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSidelistHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSidelistHeader.ForeColor = System.Drawing.Color.White
        Me.lblSidelistHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblSidelistHeader.Name = "lblSidelistHeader"
        Me.lblSidelistHeader.Size = New System.Drawing.Size(268, 25)
        Me.lblSidelistHeader.TabIndex = 2
        Me.lblSidelistHeader.Text = "Search Groups"
        Me.lblSidelistHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlElements
        '
        Me.pnlElements.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlElements.Controls.Add(Me.ElementName)
        Me.pnlElements.Controls.Add(Me.lblElement)
        Me.pnlElements.Controls.Add(Me.optSetFoundBy)
        Me.pnlElements.Controls.Add(Me.lblSetGroupTree)
        Me.pnlElements.Controls.Add(Me.optSetURL)
        Me.pnlElements.Controls.Add(Me.optSetGroupTreeFore)
        Me.pnlElements.Controls.Add(Me.optSetDescription)
        Me.pnlElements.Controls.Add(Me.optSetGroupTreeBack)
        Me.pnlElements.Controls.Add(Me.optSetTitle)
        Me.pnlElements.Controls.Add(Me.optSetTextBack)
        Me.pnlElements.Controls.Add(Me.lblSetResultText)
        Me.pnlElements.Controls.Add(Me.optSetCboFore)
        Me.pnlElements.Controls.Add(Me.optSetCboBack)
        Me.pnlElements.Controls.Add(Me.lblSetSearchCbo)
        Me.pnlElements.Controls.Add(Me.optSetPanelFore)
        Me.pnlElements.Controls.Add(Me.optSetPanelBack)
        Me.pnlElements.Controls.Add(Me.lblSetSearchPanels)
        Me.pnlElements.Controls.Add(Me.lblSetGroupHead)
        Me.pnlElements.Controls.Add(Me.optSetGroupHeadFore)
        Me.pnlElements.Controls.Add(Me.optSetGroupHeadBack)
        Me.pnlElements.Controls.Add(Me.Label1)
        Me.pnlElements.Controls.Add(Me.Label3)
        Me.pnlElements.Controls.Add(Me.Label4)
        Me.pnlElements.Controls.Add(Me.Label5)
        Me.pnlElements.Controls.Add(Me.Label6)
        Me.pnlElements.Location = New System.Drawing.Point(4, 602)
        Me.pnlElements.Name = "pnlElements"
        Me.pnlElements.Size = New System.Drawing.Size(884, 74)
        Me.pnlElements.TabIndex = 3
        '
        'ElementName
        '
        Me.ElementName.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.ElementName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementName.ForeColor = System.Drawing.Color.White
        Me.ElementName.Location = New System.Drawing.Point(0, 37)
        Me.ElementName.Name = "ElementName"
        Me.ElementName.Size = New System.Drawing.Size(115, 37)
        Me.ElementName.TabIndex = 225
        Me.ElementName.Text = "Title"
        Me.ElementName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblElement
        '
        Me.lblElement.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblElement.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElement.ForeColor = System.Drawing.Color.White
        Me.lblElement.Location = New System.Drawing.Point(0, 0)
        Me.lblElement.Name = "lblElement"
        Me.lblElement.Size = New System.Drawing.Size(115, 37)
        Me.lblElement.TabIndex = 224
        Me.lblElement.Text = " Display Element:"
        Me.lblElement.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'optSetFoundBy
        '
        Me.optSetFoundBy.AutoSize = True
        Me.optSetFoundBy.BackColor = System.Drawing.Color.Snow
        Me.optSetFoundBy.Location = New System.Drawing.Point(802, 48)
        Me.optSetFoundBy.Name = "optSetFoundBy"
        Me.optSetFoundBy.Size = New System.Drawing.Size(64, 17)
        Me.optSetFoundBy.TabIndex = 3
        Me.optSetFoundBy.Text = "Sources"
        Me.optSetFoundBy.UseVisualStyleBackColor = False
        '
        'lblSetGroupTree
        '
        Me.lblSetGroupTree.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSetGroupTree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSetGroupTree.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetGroupTree.ForeColor = System.Drawing.Color.White
        Me.lblSetGroupTree.Location = New System.Drawing.Point(256, 3)
        Me.lblSetGroupTree.Name = "lblSetGroupTree"
        Me.lblSetGroupTree.Size = New System.Drawing.Size(88, 19)
        Me.lblSetGroupTree.TabIndex = 218
        Me.lblSetGroupTree.Text = "Group List"
        Me.lblSetGroupTree.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optSetURL
        '
        Me.optSetURL.AutoSize = True
        Me.optSetURL.BackColor = System.Drawing.Color.Snow
        Me.optSetURL.Location = New System.Drawing.Point(802, 26)
        Me.optSetURL.Name = "optSetURL"
        Me.optSetURL.Size = New System.Drawing.Size(47, 17)
        Me.optSetURL.TabIndex = 2
        Me.optSetURL.Text = "URL"
        Me.optSetURL.UseVisualStyleBackColor = False
        '
        'optSetGroupTreeFore
        '
        Me.optSetGroupTreeFore.AutoSize = True
        Me.optSetGroupTreeFore.BackColor = System.Drawing.Color.Snow
        Me.optSetGroupTreeFore.Location = New System.Drawing.Point(278, 26)
        Me.optSetGroupTreeFore.Name = "optSetGroupTreeFore"
        Me.optSetGroupTreeFore.Size = New System.Drawing.Size(46, 17)
        Me.optSetGroupTreeFore.TabIndex = 2
        Me.optSetGroupTreeFore.Text = "Fore"
        Me.optSetGroupTreeFore.UseVisualStyleBackColor = False
        '
        'optSetDescription
        '
        Me.optSetDescription.AutoSize = True
        Me.optSetDescription.BackColor = System.Drawing.Color.Snow
        Me.optSetDescription.Location = New System.Drawing.Point(708, 48)
        Me.optSetDescription.Name = "optSetDescription"
        Me.optSetDescription.Size = New System.Drawing.Size(78, 17)
        Me.optSetDescription.TabIndex = 1
        Me.optSetDescription.Text = "Description"
        Me.optSetDescription.UseVisualStyleBackColor = False
        '
        'optSetGroupTreeBack
        '
        Me.optSetGroupTreeBack.AutoSize = True
        Me.optSetGroupTreeBack.BackColor = System.Drawing.Color.Snow
        Me.optSetGroupTreeBack.Location = New System.Drawing.Point(278, 49)
        Me.optSetGroupTreeBack.Name = "optSetGroupTreeBack"
        Me.optSetGroupTreeBack.Size = New System.Drawing.Size(50, 17)
        Me.optSetGroupTreeBack.TabIndex = 3
        Me.optSetGroupTreeBack.Text = "Back"
        Me.optSetGroupTreeBack.UseVisualStyleBackColor = False
        '
        'optSetTitle
        '
        Me.optSetTitle.AutoSize = True
        Me.optSetTitle.BackColor = System.Drawing.Color.Snow
        Me.optSetTitle.Checked = True
        Me.optSetTitle.Location = New System.Drawing.Point(708, 26)
        Me.optSetTitle.Name = "optSetTitle"
        Me.optSetTitle.Size = New System.Drawing.Size(45, 17)
        Me.optSetTitle.TabIndex = 0
        Me.optSetTitle.TabStop = True
        Me.optSetTitle.Text = "Title"
        Me.optSetTitle.UseVisualStyleBackColor = False
        '
        'optSetTextBack
        '
        Me.optSetTextBack.AutoSize = True
        Me.optSetTextBack.BackColor = System.Drawing.Color.Snow
        Me.optSetTextBack.Location = New System.Drawing.Point(648, 48)
        Me.optSetTextBack.Name = "optSetTextBack"
        Me.optSetTextBack.Size = New System.Drawing.Size(50, 17)
        Me.optSetTextBack.TabIndex = 9
        Me.optSetTextBack.Text = "Back"
        Me.optSetTextBack.UseVisualStyleBackColor = False
        '
        'lblSetResultText
        '
        Me.lblSetResultText.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSetResultText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSetResultText.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetResultText.ForeColor = System.Drawing.Color.White
        Me.lblSetResultText.Location = New System.Drawing.Point(631, 3)
        Me.lblSetResultText.Name = "lblSetResultText"
        Me.lblSetResultText.Size = New System.Drawing.Size(237, 19)
        Me.lblSetResultText.TabIndex = 215
        Me.lblSetResultText.Text = "Search Results Text"
        Me.lblSetResultText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optSetCboFore
        '
        Me.optSetCboFore.AutoSize = True
        Me.optSetCboFore.BackColor = System.Drawing.Color.Snow
        Me.optSetCboFore.Location = New System.Drawing.Point(528, 26)
        Me.optSetCboFore.Name = "optSetCboFore"
        Me.optSetCboFore.Size = New System.Drawing.Size(46, 17)
        Me.optSetCboFore.TabIndex = 6
        Me.optSetCboFore.Text = "Fore"
        Me.optSetCboFore.UseVisualStyleBackColor = False
        '
        'optSetCboBack
        '
        Me.optSetCboBack.AutoSize = True
        Me.optSetCboBack.BackColor = System.Drawing.Color.Snow
        Me.optSetCboBack.Location = New System.Drawing.Point(528, 49)
        Me.optSetCboBack.Name = "optSetCboBack"
        Me.optSetCboBack.Size = New System.Drawing.Size(50, 17)
        Me.optSetCboBack.TabIndex = 7
        Me.optSetCboBack.Text = "Back"
        Me.optSetCboBack.UseVisualStyleBackColor = False
        '
        'lblSetSearchCbo
        '
        Me.lblSetSearchCbo.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSetSearchCbo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSetSearchCbo.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetSearchCbo.ForeColor = System.Drawing.Color.White
        Me.lblSetSearchCbo.Location = New System.Drawing.Point(506, 3)
        Me.lblSetSearchCbo.Name = "lblSetSearchCbo"
        Me.lblSetSearchCbo.Size = New System.Drawing.Size(88, 19)
        Me.lblSetSearchCbo.TabIndex = 212
        Me.lblSetSearchCbo.Text = "DropDowns"
        Me.lblSetSearchCbo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optSetPanelFore
        '
        Me.optSetPanelFore.AutoSize = True
        Me.optSetPanelFore.BackColor = System.Drawing.Color.Snow
        Me.optSetPanelFore.Location = New System.Drawing.Point(403, 26)
        Me.optSetPanelFore.Name = "optSetPanelFore"
        Me.optSetPanelFore.Size = New System.Drawing.Size(46, 17)
        Me.optSetPanelFore.TabIndex = 4
        Me.optSetPanelFore.Text = "Fore"
        Me.optSetPanelFore.UseVisualStyleBackColor = False
        '
        'optSetPanelBack
        '
        Me.optSetPanelBack.AutoSize = True
        Me.optSetPanelBack.BackColor = System.Drawing.Color.Snow
        Me.optSetPanelBack.Location = New System.Drawing.Point(403, 49)
        Me.optSetPanelBack.Name = "optSetPanelBack"
        Me.optSetPanelBack.Size = New System.Drawing.Size(50, 17)
        Me.optSetPanelBack.TabIndex = 5
        Me.optSetPanelBack.Text = "Back"
        Me.optSetPanelBack.UseVisualStyleBackColor = False
        '
        'lblSetSearchPanels
        '
        Me.lblSetSearchPanels.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSetSearchPanels.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSetSearchPanels.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetSearchPanels.ForeColor = System.Drawing.Color.White
        Me.lblSetSearchPanels.Location = New System.Drawing.Point(381, 3)
        Me.lblSetSearchPanels.Name = "lblSetSearchPanels"
        Me.lblSetSearchPanels.Size = New System.Drawing.Size(88, 19)
        Me.lblSetSearchPanels.TabIndex = 209
        Me.lblSetSearchPanels.Text = "Search Panel"
        Me.lblSetSearchPanels.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSetGroupHead
        '
        Me.lblSetGroupHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSetGroupHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSetGroupHead.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetGroupHead.ForeColor = System.Drawing.Color.White
        Me.lblSetGroupHead.Location = New System.Drawing.Point(131, 3)
        Me.lblSetGroupHead.Name = "lblSetGroupHead"
        Me.lblSetGroupHead.Size = New System.Drawing.Size(88, 19)
        Me.lblSetGroupHead.TabIndex = 207
        Me.lblSetGroupHead.Text = "Group Header"
        Me.lblSetGroupHead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optSetGroupHeadFore
        '
        Me.optSetGroupHeadFore.AutoSize = True
        Me.optSetGroupHeadFore.BackColor = System.Drawing.Color.Snow
        Me.optSetGroupHeadFore.Location = New System.Drawing.Point(153, 26)
        Me.optSetGroupHeadFore.Name = "optSetGroupHeadFore"
        Me.optSetGroupHeadFore.Size = New System.Drawing.Size(46, 17)
        Me.optSetGroupHeadFore.TabIndex = 0
        Me.optSetGroupHeadFore.Text = "Fore"
        Me.optSetGroupHeadFore.UseVisualStyleBackColor = False
        '
        'optSetGroupHeadBack
        '
        Me.optSetGroupHeadBack.AutoSize = True
        Me.optSetGroupHeadBack.BackColor = System.Drawing.Color.Snow
        Me.optSetGroupHeadBack.Location = New System.Drawing.Point(153, 49)
        Me.optSetGroupHeadBack.Name = "optSetGroupHeadBack"
        Me.optSetGroupHeadBack.Size = New System.Drawing.Size(50, 17)
        Me.optSetGroupHeadBack.TabIndex = 1
        Me.optSetGroupHeadBack.Text = "Back"
        Me.optSetGroupHeadBack.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Snow
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(506, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 50)
        Me.Label1.TabIndex = 219
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Snow
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(631, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(237, 49)
        Me.Label3.TabIndex = 220
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Snow
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(381, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 50)
        Me.Label4.TabIndex = 221
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Snow
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(256, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 50)
        Me.Label5.TabIndex = 222
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Snow
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(131, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 50)
        Me.Label6.TabIndex = 223
        '
        'pnlResults
        '
        Me.pnlResults.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlResults.Controls.Add(Me.rtfResults)
        Me.pnlResults.Location = New System.Drawing.Point(276, 101)
        Me.pnlResults.Name = "pnlResults"
        Me.pnlResults.Size = New System.Drawing.Size(612, 158)
        Me.pnlResults.TabIndex = 1002
        '
        'rtfResults
        '
        Me.rtfResults.BackColor = System.Drawing.Color.White
        Me.rtfResults.DetectUrls = False
        Me.rtfResults.Dock = System.Windows.Forms.DockStyle.Top
        Me.rtfResults.Location = New System.Drawing.Point(0, 0)
        Me.rtfResults.Name = "rtfResults"
        Me.rtfResults.ReadOnly = True
        Me.rtfResults.ShortcutsEnabled = False
        Me.rtfResults.Size = New System.Drawing.Size(610, 155)
        Me.rtfResults.TabIndex = 1001
        Me.rtfResults.TabStop = False
        Me.rtfResults.Text = ""
        '
        'dlgOpenTheme
        '
        Me.dlgOpenTheme.Filter = "Themes (*.xml)|*.xml|All Files|*.*"
        '
        'dlgSaveTheme
        '
        Me.dlgSaveTheme.Filter = "Themes (*.xml)|*.xml|All Files|*.*"
        '
        'frmColorFont
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(892, 712)
        Me.Controls.Add(Me.pnlResults)
        Me.Controls.Add(Me.pnlElements)
        Me.Controls.Add(Me.pnlGroups)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlFonts)
        Me.Controls.Add(Me.pnlColors)
        Me.Controls.Add(Me.pnlCommands)
        Me.Controls.Add(Me.mnuMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(900, 2400)
        Me.MinimumSize = New System.Drawing.Size(900, 546)
        Me.Name = "frmColorFont"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Results Display - Set Colors and Fonts"
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlOKCancel.ResumeLayout(False)
        Me.pnlColors.ResumeLayout(False)
        Me.pnlColorSets.ResumeLayout(False)
        Me.pnlColorSets.PerformLayout()
        Me.pnlFonts.ResumeLayout(False)
        Me.pnlFontStyles.ResumeLayout(False)
        Me.pnlFontStyles.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlGroups.ResumeLayout(False)
        Me.pnlElements.ResumeLayout(False)
        Me.pnlElements.PerformLayout()
        Me.pnlResults.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents lstStdColors As System.Windows.Forms.ListBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents pnlOKCancel As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents pnlColors As System.Windows.Forms.Panel
    Friend WithEvents lblColorsHeader As System.Windows.Forms.Label
    Friend WithEvents pnlFonts As System.Windows.Forms.Panel
    Friend WithEvents lblFontsHeader As System.Windows.Forms.Label
    Friend WithEvents lstFonts As System.Windows.Forms.ListBox
    Friend WithEvents pnlFontStyles As System.Windows.Forms.Panel
    Friend WithEvents lblStyle As System.Windows.Forms.Label
    Friend WithEvents cboFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents chkUnderline As System.Windows.Forms.CheckBox
    Friend WithEvents chkBold As System.Windows.Forms.CheckBox
    Friend WithEvents lblFontSize As System.Windows.Forms.Label
    Friend WithEvents btnProgramDefaults As System.Windows.Forms.Button
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOpenTheme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveTheme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents pnlGroups As System.Windows.Forms.Panel
    Friend WithEvents lblSidelistHeader As System.Windows.Forms.Label
    Friend WithEvents cboSearchFor As System.Windows.Forms.ComboBox
    Friend WithEvents lblLabels As System.Windows.Forms.Label
    Friend WithEvents tvwSidelist As System.Windows.Forms.TreeView
    Friend WithEvents pnlElements As System.Windows.Forms.Panel
    Friend WithEvents lblSetGroupHead As System.Windows.Forms.Label
    Friend WithEvents optSetGroupHeadFore As System.Windows.Forms.RadioButton
    Friend WithEvents optSetGroupHeadBack As System.Windows.Forms.RadioButton
    Friend WithEvents optSetTextBack As System.Windows.Forms.RadioButton
    Friend WithEvents lblSetResultText As System.Windows.Forms.Label
    Friend WithEvents optSetCboFore As System.Windows.Forms.RadioButton
    Friend WithEvents optSetCboBack As System.Windows.Forms.RadioButton
    Friend WithEvents lblSetSearchCbo As System.Windows.Forms.Label
    Friend WithEvents optSetPanelFore As System.Windows.Forms.RadioButton
    Friend WithEvents optSetPanelBack As System.Windows.Forms.RadioButton
    Friend WithEvents lblSetSearchPanels As System.Windows.Forms.Label
    Friend WithEvents lblSetGroupTree As System.Windows.Forms.Label
    Friend WithEvents optSetGroupTreeFore As System.Windows.Forms.RadioButton
    Friend WithEvents optSetGroupTreeBack As System.Windows.Forms.RadioButton
    Friend WithEvents pnlResults As System.Windows.Forms.Panel
    Friend WithEvents optSetFoundBy As System.Windows.Forms.RadioButton
    Friend WithEvents optSetURL As System.Windows.Forms.RadioButton
    Friend WithEvents optSetDescription As System.Windows.Forms.RadioButton
    Friend WithEvents optSetTitle As System.Windows.Forms.RadioButton
    Friend WithEvents rtfResults As System.Windows.Forms.RichTextBox
    Friend WithEvents imlGroups As System.Windows.Forms.ImageList
    Friend WithEvents dlgOpenTheme As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSaveTheme As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tsmNewTheme As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveThemeAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlColorSets As System.Windows.Forms.Panel
    Friend WithEvents optWebColors As System.Windows.Forms.RadioButton
    Friend WithEvents optStandardColors As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstWebColors As System.Windows.Forms.ListBox
    Friend WithEvents btnCustom As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ElementName As System.Windows.Forms.Label
    Friend WithEvents lblElement As System.Windows.Forms.Label
End Class
