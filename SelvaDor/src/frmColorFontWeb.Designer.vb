Partial Class frmColorFontWeb
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmColorFontWeb))
        Me.imlGroups = New System.Windows.Forms.ImageList(Me.components)
        Me.btnProgramDefaults = New System.Windows.Forms.Button
        Me.pnlOKCancel = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.pnlResults = New System.Windows.Forms.Panel
        Me.wbResults = New System.Windows.Forms.WebBrowser
        Me.dlgSaveTheme = New System.Windows.Forms.SaveFileDialog
        Me.dlgOpenTheme = New System.Windows.Forms.OpenFileDialog
        Me.btnReset = New System.Windows.Forms.Button
        Me.lblLine = New System.Windows.Forms.Label
        Me.lblColorsHeader = New System.Windows.Forms.Label
        Me.optStandardColors = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblFontSize = New System.Windows.Forms.Label
        Me.pnlFontStyles = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboFontSize = New System.Windows.Forms.ComboBox
        Me.cboFontWeight = New System.Windows.Forms.ComboBox
        Me.lblStyle = New System.Windows.Forms.Label
        Me.lstWebColors = New System.Windows.Forms.ListBox
        Me.optWebColors = New System.Windows.Forms.RadioButton
        Me.lstStdColors = New System.Windows.Forms.ListBox
        Me.btnCustom = New System.Windows.Forms.Button
        Me.pnlColorSets = New System.Windows.Forms.Panel
        Me.tsmOpenTheme = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmNewTheme = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveTheme = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveThemeAs = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlColors = New System.Windows.Forms.Panel
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.pnlFonts = New System.Windows.Forms.Panel
        Me.lblFontsHeader = New System.Windows.Forms.Label
        Me.lstFonts = New System.Windows.Forms.ListBox
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.pnlTextures = New System.Windows.Forms.Panel
        Me.pnlTexture = New System.Windows.Forms.Panel
        Me.pbTexture = New System.Windows.Forms.PictureBox
        Me.dlgDirs = New Microsoft.VisualBasic.Compatibility.VB6.DirListBox
        Me.dlgDrives = New Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
        Me.dlgFiles = New Microsoft.VisualBasic.Compatibility.VB6.FileListBox
        Me.pnlBackMode = New System.Windows.Forms.Panel
        Me.optBackModeImage = New System.Windows.Forms.RadioButton
        Me.optBackModeNone = New System.Windows.Forms.RadioButton
        Me.optBackModeTexture = New System.Windows.Forms.RadioButton
        Me.optBackModeColor = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlElements = New System.Windows.Forms.Panel
        Me.optSetBackground = New System.Windows.Forms.RadioButton
        Me.ElementName = New System.Windows.Forms.Label
        Me.optSetFoundBy = New System.Windows.Forms.RadioButton
        Me.optSetURL = New System.Windows.Forms.RadioButton
        Me.optSetViewLinks = New System.Windows.Forms.RadioButton
        Me.optSetDescription = New System.Windows.Forms.RadioButton
        Me.optSetOtherResults = New System.Windows.Forms.RadioButton
        Me.optSetTitle = New System.Windows.Forms.RadioButton
        Me.lblSetResultText = New System.Windows.Forms.Label
        Me.optSetTestWith = New System.Windows.Forms.RadioButton
        Me.optSetTestLinks = New System.Windows.Forms.RadioButton
        Me.optSetOtherLinks = New System.Windows.Forms.RadioButton
        Me.lblSetGroupHead = New System.Windows.Forms.Label
        Me.optSetPageTitle = New System.Windows.Forms.RadioButton
        Me.optSetResultCount = New System.Windows.Forms.RadioButton
        Me.lblElement = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.pnlOKCancel.SuspendLayout()
        Me.pnlResults.SuspendLayout()
        Me.pnlFontStyles.SuspendLayout()
        Me.pnlColorSets.SuspendLayout()
        Me.pnlColors.SuspendLayout()
        Me.pnlCommands.SuspendLayout()
        Me.pnlFonts.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.pnlTextures.SuspendLayout()
        Me.pnlTexture.SuspendLayout()
        CType(Me.pbTexture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBackMode.SuspendLayout()
        Me.pnlElements.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlGroups
        '
        Me.imlGroups.ImageStream = CType(resources.GetObject("imlGroups.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGroups.TransparentColor = System.Drawing.Color.WhiteSmoke
        Me.imlGroups.Images.SetKeyName(0, "Folder-c.bmp")
        Me.imlGroups.Images.SetKeyName(1, "Folder-o.bmp")
        Me.imlGroups.Images.SetKeyName(2, "Arrow2.bmp")
        '
        'btnProgramDefaults
        '
        Me.btnProgramDefaults.Location = New System.Drawing.Point(112, 6)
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
        'pnlResults
        '
        Me.pnlResults.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlResults.Controls.Add(Me.wbResults)
        Me.pnlResults.Location = New System.Drawing.Point(4, 27)
        Me.pnlResults.Name = "pnlResults"
        Me.pnlResults.Size = New System.Drawing.Size(883, 158)
        Me.pnlResults.TabIndex = 0
        '
        'wbResults
        '
        Me.wbResults.AllowNavigation = False
        Me.wbResults.Dock = System.Windows.Forms.DockStyle.Fill
        Me.wbResults.Location = New System.Drawing.Point(0, 0)
        Me.wbResults.MinimumSize = New System.Drawing.Size(20, 20)
        Me.wbResults.Name = "wbResults"
        Me.wbResults.Size = New System.Drawing.Size(881, 156)
        Me.wbResults.TabIndex = 0
        '
        'dlgSaveTheme
        '
        Me.dlgSaveTheme.Filter = "Themes (*.xml)|*.xml|All Files|*.*"
        '
        'dlgOpenTheme
        '
        Me.dlgOpenTheme.Filter = "Themes (*.xml)|*.xml|All Files|*.*"
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(7, 6)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(75, 23)
        Me.btnReset.TabIndex = 1
        Me.btnReset.Text = "Reset"
        Me.btnReset.UseVisualStyleBackColor = True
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
        'lblFontSize
        '
        Me.lblFontSize.AutoSize = True
        Me.lblFontSize.Location = New System.Drawing.Point(68, 10)
        Me.lblFontSize.Name = "lblFontSize"
        Me.lblFontSize.Size = New System.Drawing.Size(27, 13)
        Me.lblFontSize.TabIndex = 45
        Me.lblFontSize.Text = "Size"
        '
        'pnlFontStyles
        '
        Me.pnlFontStyles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFontStyles.Controls.Add(Me.Label4)
        Me.pnlFontStyles.Controls.Add(Me.lblFontSize)
        Me.pnlFontStyles.Controls.Add(Me.cboFontSize)
        Me.pnlFontStyles.Controls.Add(Me.cboFontWeight)
        Me.pnlFontStyles.Controls.Add(Me.lblStyle)
        Me.pnlFontStyles.Location = New System.Drawing.Point(3, 292)
        Me.pnlFontStyles.Name = "pnlFontStyles"
        Me.pnlFontStyles.Size = New System.Drawing.Size(350, 32)
        Me.pnlFontStyles.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(202, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 47
        Me.Label4.Text = "Weight"
        '
        'cboFontSize
        '
        Me.cboFontSize.FormattingEnabled = True
        Me.cboFontSize.Items.AddRange(New Object() {"8", "9", "10", "11", "12", "14", "16", "18", "20", "22", "24", "26", "28", "32"})
        Me.cboFontSize.Location = New System.Drawing.Point(99, 6)
        Me.cboFontSize.Name = "cboFontSize"
        Me.cboFontSize.Size = New System.Drawing.Size(72, 21)
        Me.cboFontSize.TabIndex = 0
        '
        'cboFontWeight
        '
        Me.cboFontWeight.FormattingEnabled = True
        Me.cboFontWeight.Items.AddRange(New Object() {"Normal", "Bold", "Bolder", "100", "200", "300", "400", "500", "600", "700", "800", "900"})
        Me.cboFontWeight.Location = New System.Drawing.Point(249, 6)
        Me.cboFontWeight.Name = "cboFontWeight"
        Me.cboFontWeight.Size = New System.Drawing.Size(90, 21)
        Me.cboFontWeight.TabIndex = 1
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
        'lstWebColors
        '
        Me.lstWebColors.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstWebColors.FormattingEnabled = True
        Me.lstWebColors.Location = New System.Drawing.Point(3, 23)
        Me.lstWebColors.Name = "lstWebColors"
        Me.lstWebColors.Size = New System.Drawing.Size(240, 264)
        Me.lstWebColors.TabIndex = 42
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
        'lstStdColors
        '
        Me.lstStdColors.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lstStdColors.FormattingEnabled = True
        Me.lstStdColors.Location = New System.Drawing.Point(3, 23)
        Me.lstStdColors.Name = "lstStdColors"
        Me.lstStdColors.Size = New System.Drawing.Size(240, 264)
        Me.lstStdColors.TabIndex = 0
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
        'tsmOpenTheme
        '
        Me.tsmOpenTheme.Name = "tsmOpenTheme"
        Me.tsmOpenTheme.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpenTheme.Size = New System.Drawing.Size(186, 22)
        Me.tsmOpenTheme.Text = "&Open Theme"
        '
        'tsmNewTheme
        '
        Me.tsmNewTheme.Name = "tsmNewTheme"
        Me.tsmNewTheme.Size = New System.Drawing.Size(186, 22)
        Me.tsmNewTheme.Text = "&New Theme"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNewTheme, Me.tsmOpenTheme, Me.tsmSaveTheme, Me.tsmSaveThemeAs})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmFile.Text = "&File"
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
        'pnlColors
        '
        Me.pnlColors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlColors.Controls.Add(Me.pnlColorSets)
        Me.pnlColors.Controls.Add(Me.lblColorsHeader)
        Me.pnlColors.Controls.Add(Me.lstStdColors)
        Me.pnlColors.Controls.Add(Me.lstWebColors)
        Me.pnlColors.Location = New System.Drawing.Point(277, 188)
        Me.pnlColors.Name = "pnlColors"
        Me.pnlColors.Size = New System.Drawing.Size(248, 331)
        Me.pnlColors.TabIndex = 2
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.btnProgramDefaults)
        Me.pnlCommands.Controls.Add(Me.pnlOKCancel)
        Me.pnlCommands.Controls.Add(Me.lblLine)
        Me.pnlCommands.Controls.Add(Me.btnReset)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 607)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(892, 33)
        Me.pnlCommands.TabIndex = 5
        '
        'pnlFonts
        '
        Me.pnlFonts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFonts.Controls.Add(Me.pnlFontStyles)
        Me.pnlFonts.Controls.Add(Me.lblFontsHeader)
        Me.pnlFonts.Controls.Add(Me.lstFonts)
        Me.pnlFonts.Location = New System.Drawing.Point(530, 188)
        Me.pnlFonts.Name = "pnlFonts"
        Me.pnlFonts.Size = New System.Drawing.Size(358, 331)
        Me.pnlFonts.TabIndex = 3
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
        Me.mnuMain.TabIndex = 1008
        Me.mnuMain.Text = "MenuStrip1"
        '
        'pnlTextures
        '
        Me.pnlTextures.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTextures.Controls.Add(Me.pnlTexture)
        Me.pnlTextures.Controls.Add(Me.dlgDirs)
        Me.pnlTextures.Controls.Add(Me.dlgDrives)
        Me.pnlTextures.Controls.Add(Me.dlgFiles)
        Me.pnlTextures.Controls.Add(Me.pnlBackMode)
        Me.pnlTextures.Controls.Add(Me.Label3)
        Me.pnlTextures.Location = New System.Drawing.Point(4, 188)
        Me.pnlTextures.Name = "pnlTextures"
        Me.pnlTextures.Size = New System.Drawing.Size(268, 331)
        Me.pnlTextures.TabIndex = 1
        '
        'pnlTexture
        '
        Me.pnlTexture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTexture.Controls.Add(Me.pbTexture)
        Me.pnlTexture.Location = New System.Drawing.Point(144, 23)
        Me.pnlTexture.Name = "pnlTexture"
        Me.pnlTexture.Size = New System.Drawing.Size(119, 119)
        Me.pnlTexture.TabIndex = 1014
        '
        'pbTexture
        '
        Me.pbTexture.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pbTexture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbTexture.Location = New System.Drawing.Point(0, 0)
        Me.pbTexture.Name = "pbTexture"
        Me.pbTexture.Size = New System.Drawing.Size(117, 117)
        Me.pbTexture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbTexture.TabIndex = 1013
        Me.pbTexture.TabStop = False
        '
        'dlgDirs
        '
        Me.dlgDirs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dlgDirs.FormattingEnabled = True
        Me.dlgDirs.IntegralHeight = False
        Me.dlgDirs.Location = New System.Drawing.Point(3, 146)
        Me.dlgDirs.Name = "dlgDirs"
        Me.dlgDirs.Size = New System.Drawing.Size(260, 116)
        Me.dlgDirs.TabIndex = 1012
        '
        'dlgDrives
        '
        Me.dlgDrives.FormattingEnabled = True
        Me.dlgDrives.Location = New System.Drawing.Point(3, 266)
        Me.dlgDrives.Name = "dlgDrives"
        Me.dlgDrives.Size = New System.Drawing.Size(260, 21)
        Me.dlgDrives.TabIndex = 1010
        '
        'dlgFiles
        '
        Me.dlgFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dlgFiles.FormattingEnabled = True
        Me.dlgFiles.Location = New System.Drawing.Point(3, 23)
        Me.dlgFiles.Name = "dlgFiles"
        Me.dlgFiles.Pattern = "*.jpg;*.png;*.bmp;*.gif"
        Me.dlgFiles.Size = New System.Drawing.Size(137, 119)
        Me.dlgFiles.TabIndex = 1009
        '
        'pnlBackMode
        '
        Me.pnlBackMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBackMode.Controls.Add(Me.optBackModeImage)
        Me.pnlBackMode.Controls.Add(Me.optBackModeNone)
        Me.pnlBackMode.Controls.Add(Me.optBackModeTexture)
        Me.pnlBackMode.Controls.Add(Me.optBackModeColor)
        Me.pnlBackMode.Controls.Add(Me.Label1)
        Me.pnlBackMode.Location = New System.Drawing.Point(3, 292)
        Me.pnlBackMode.Name = "pnlBackMode"
        Me.pnlBackMode.Size = New System.Drawing.Size(260, 32)
        Me.pnlBackMode.TabIndex = 1
        '
        'optBackModeImage
        '
        Me.optBackModeImage.AutoSize = True
        Me.optBackModeImage.Location = New System.Drawing.Point(166, 8)
        Me.optBackModeImage.Name = "optBackModeImage"
        Me.optBackModeImage.Size = New System.Drawing.Size(42, 17)
        Me.optBackModeImage.TabIndex = 2
        Me.optBackModeImage.Text = "Img"
        Me.optBackModeImage.UseVisualStyleBackColor = True
        '
        'optBackModeNone
        '
        Me.optBackModeNone.AutoSize = True
        Me.optBackModeNone.Checked = True
        Me.optBackModeNone.Location = New System.Drawing.Point(209, 8)
        Me.optBackModeNone.Name = "optBackModeNone"
        Me.optBackModeNone.Size = New System.Drawing.Size(51, 17)
        Me.optBackModeNone.TabIndex = 3
        Me.optBackModeNone.TabStop = True
        Me.optBackModeNone.Text = "None"
        Me.optBackModeNone.UseVisualStyleBackColor = True
        '
        'optBackModeTexture
        '
        Me.optBackModeTexture.AutoSize = True
        Me.optBackModeTexture.Location = New System.Drawing.Point(104, 8)
        Me.optBackModeTexture.Name = "optBackModeTexture"
        Me.optBackModeTexture.Size = New System.Drawing.Size(61, 17)
        Me.optBackModeTexture.TabIndex = 1
        Me.optBackModeTexture.Text = "Texture"
        Me.optBackModeTexture.UseVisualStyleBackColor = True
        '
        'optBackModeColor
        '
        Me.optBackModeColor.AutoSize = True
        Me.optBackModeColor.Location = New System.Drawing.Point(54, 8)
        Me.optBackModeColor.Name = "optBackModeColor"
        Me.optBackModeColor.Size = New System.Drawing.Size(49, 17)
        Me.optBackModeColor.TabIndex = 0
        Me.optBackModeColor.Text = "Color"
        Me.optBackModeColor.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 30)
        Me.Label1.TabIndex = 41
        Me.Label1.Text = " Mode:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(266, 20)
        Me.Label3.TabIndex = 41
        Me.Label3.Text = "Background"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlElements
        '
        Me.pnlElements.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlElements.Controls.Add(Me.optSetBackground)
        Me.pnlElements.Controls.Add(Me.ElementName)
        Me.pnlElements.Controls.Add(Me.optSetFoundBy)
        Me.pnlElements.Controls.Add(Me.optSetURL)
        Me.pnlElements.Controls.Add(Me.optSetViewLinks)
        Me.pnlElements.Controls.Add(Me.optSetDescription)
        Me.pnlElements.Controls.Add(Me.optSetOtherResults)
        Me.pnlElements.Controls.Add(Me.optSetTitle)
        Me.pnlElements.Controls.Add(Me.lblSetResultText)
        Me.pnlElements.Controls.Add(Me.optSetTestWith)
        Me.pnlElements.Controls.Add(Me.optSetTestLinks)
        Me.pnlElements.Controls.Add(Me.optSetOtherLinks)
        Me.pnlElements.Controls.Add(Me.lblSetGroupHead)
        Me.pnlElements.Controls.Add(Me.optSetPageTitle)
        Me.pnlElements.Controls.Add(Me.optSetResultCount)
        Me.pnlElements.Controls.Add(Me.lblElement)
        Me.pnlElements.Controls.Add(Me.Label6)
        Me.pnlElements.Controls.Add(Me.Label5)
        Me.pnlElements.Location = New System.Drawing.Point(3, 524)
        Me.pnlElements.Name = "pnlElements"
        Me.pnlElements.Size = New System.Drawing.Size(884, 74)
        Me.pnlElements.TabIndex = 4
        '
        'optSetBackground
        '
        Me.optSetBackground.AutoSize = True
        Me.optSetBackground.BackColor = System.Drawing.Color.Snow
        Me.optSetBackground.Location = New System.Drawing.Point(181, 48)
        Me.optSetBackground.Name = "optSetBackground"
        Me.optSetBackground.Size = New System.Drawing.Size(83, 17)
        Me.optSetBackground.TabIndex = 224
        Me.optSetBackground.Text = "Background"
        Me.optSetBackground.UseVisualStyleBackColor = False
        '
        'ElementName
        '
        Me.ElementName.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.ElementName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ElementName.ForeColor = System.Drawing.Color.White
        Me.ElementName.Location = New System.Drawing.Point(0, 35)
        Me.ElementName.Name = "ElementName"
        Me.ElementName.Size = New System.Drawing.Size(122, 37)
        Me.ElementName.TabIndex = 223
        Me.ElementName.Text = "Title"
        Me.ElementName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optSetFoundBy
        '
        Me.optSetFoundBy.AutoSize = True
        Me.optSetFoundBy.BackColor = System.Drawing.Color.Snow
        Me.optSetFoundBy.Location = New System.Drawing.Point(666, 48)
        Me.optSetFoundBy.Name = "optSetFoundBy"
        Me.optSetFoundBy.Size = New System.Drawing.Size(64, 17)
        Me.optSetFoundBy.TabIndex = 8
        Me.optSetFoundBy.Text = "Sources"
        Me.optSetFoundBy.UseVisualStyleBackColor = False
        '
        'optSetURL
        '
        Me.optSetURL.AutoSize = True
        Me.optSetURL.BackColor = System.Drawing.Color.Snow
        Me.optSetURL.Location = New System.Drawing.Point(666, 26)
        Me.optSetURL.Name = "optSetURL"
        Me.optSetURL.Size = New System.Drawing.Size(47, 17)
        Me.optSetURL.TabIndex = 7
        Me.optSetURL.Text = "URL"
        Me.optSetURL.UseVisualStyleBackColor = False
        '
        'optSetViewLinks
        '
        Me.optSetViewLinks.AutoSize = True
        Me.optSetViewLinks.BackColor = System.Drawing.Color.Snow
        Me.optSetViewLinks.Location = New System.Drawing.Point(277, 48)
        Me.optSetViewLinks.Name = "optSetViewLinks"
        Me.optSetViewLinks.Size = New System.Drawing.Size(76, 17)
        Me.optSetViewLinks.TabIndex = 2
        Me.optSetViewLinks.Text = "View Links"
        Me.optSetViewLinks.UseVisualStyleBackColor = False
        '
        'optSetDescription
        '
        Me.optSetDescription.AutoSize = True
        Me.optSetDescription.BackColor = System.Drawing.Color.Snow
        Me.optSetDescription.Location = New System.Drawing.Point(572, 48)
        Me.optSetDescription.Name = "optSetDescription"
        Me.optSetDescription.Size = New System.Drawing.Size(78, 17)
        Me.optSetDescription.TabIndex = 6
        Me.optSetDescription.Text = "Description"
        Me.optSetDescription.UseVisualStyleBackColor = False
        '
        'optSetOtherResults
        '
        Me.optSetOtherResults.AutoSize = True
        Me.optSetOtherResults.BackColor = System.Drawing.Color.Snow
        Me.optSetOtherResults.Location = New System.Drawing.Point(384, 26)
        Me.optSetOtherResults.Name = "optSetOtherResults"
        Me.optSetOtherResults.Size = New System.Drawing.Size(89, 17)
        Me.optSetOtherResults.TabIndex = 3
        Me.optSetOtherResults.Text = "Other Results"
        Me.optSetOtherResults.UseVisualStyleBackColor = False
        '
        'optSetTitle
        '
        Me.optSetTitle.AutoSize = True
        Me.optSetTitle.BackColor = System.Drawing.Color.Snow
        Me.optSetTitle.Checked = True
        Me.optSetTitle.Location = New System.Drawing.Point(572, 26)
        Me.optSetTitle.Name = "optSetTitle"
        Me.optSetTitle.Size = New System.Drawing.Size(45, 17)
        Me.optSetTitle.TabIndex = 5
        Me.optSetTitle.TabStop = True
        Me.optSetTitle.Text = "Title"
        Me.optSetTitle.UseVisualStyleBackColor = False
        '
        'lblSetResultText
        '
        Me.lblSetResultText.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSetResultText.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSetResultText.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetResultText.ForeColor = System.Drawing.Color.White
        Me.lblSetResultText.Location = New System.Drawing.Point(543, 3)
        Me.lblSetResultText.Name = "lblSetResultText"
        Me.lblSetResultText.Size = New System.Drawing.Size(302, 19)
        Me.lblSetResultText.TabIndex = 215
        Me.lblSetResultText.Text = "Search Results Text"
        Me.lblSetResultText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optSetTestWith
        '
        Me.optSetTestWith.AutoSize = True
        Me.optSetTestWith.BackColor = System.Drawing.Color.Snow
        Me.optSetTestWith.Location = New System.Drawing.Point(748, 26)
        Me.optSetTestWith.Name = "optSetTestWith"
        Me.optSetTestWith.Size = New System.Drawing.Size(71, 17)
        Me.optSetTestWith.TabIndex = 9
        Me.optSetTestWith.Text = "Test With"
        Me.optSetTestWith.UseVisualStyleBackColor = False
        '
        'optSetTestLinks
        '
        Me.optSetTestLinks.AutoSize = True
        Me.optSetTestLinks.BackColor = System.Drawing.Color.Snow
        Me.optSetTestLinks.Location = New System.Drawing.Point(748, 48)
        Me.optSetTestLinks.Name = "optSetTestLinks"
        Me.optSetTestLinks.Size = New System.Drawing.Size(74, 17)
        Me.optSetTestLinks.TabIndex = 10
        Me.optSetTestLinks.Text = "Test Links"
        Me.optSetTestLinks.UseVisualStyleBackColor = False
        '
        'optSetOtherLinks
        '
        Me.optSetOtherLinks.AutoSize = True
        Me.optSetOtherLinks.BackColor = System.Drawing.Color.Snow
        Me.optSetOtherLinks.Location = New System.Drawing.Point(384, 48)
        Me.optSetOtherLinks.Name = "optSetOtherLinks"
        Me.optSetOtherLinks.Size = New System.Drawing.Size(79, 17)
        Me.optSetOtherLinks.TabIndex = 4
        Me.optSetOtherLinks.Text = "Other Links"
        Me.optSetOtherLinks.UseVisualStyleBackColor = False
        '
        'lblSetGroupHead
        '
        Me.lblSetGroupHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSetGroupHead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSetGroupHead.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetGroupHead.ForeColor = System.Drawing.Color.White
        Me.lblSetGroupHead.Location = New System.Drawing.Point(160, 3)
        Me.lblSetGroupHead.Name = "lblSetGroupHead"
        Me.lblSetGroupHead.Size = New System.Drawing.Size(342, 19)
        Me.lblSetGroupHead.TabIndex = 207
        Me.lblSetGroupHead.Text = "Page Header"
        Me.lblSetGroupHead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optSetPageTitle
        '
        Me.optSetPageTitle.AutoSize = True
        Me.optSetPageTitle.BackColor = System.Drawing.Color.Snow
        Me.optSetPageTitle.Location = New System.Drawing.Point(181, 26)
        Me.optSetPageTitle.Name = "optSetPageTitle"
        Me.optSetPageTitle.Size = New System.Drawing.Size(73, 17)
        Me.optSetPageTitle.TabIndex = 0
        Me.optSetPageTitle.Text = "Page Title"
        Me.optSetPageTitle.UseVisualStyleBackColor = False
        '
        'optSetResultCount
        '
        Me.optSetResultCount.AutoSize = True
        Me.optSetResultCount.BackColor = System.Drawing.Color.Snow
        Me.optSetResultCount.Location = New System.Drawing.Point(277, 26)
        Me.optSetResultCount.Name = "optSetResultCount"
        Me.optSetResultCount.Size = New System.Drawing.Size(86, 17)
        Me.optSetResultCount.TabIndex = 1
        Me.optSetResultCount.Text = "Result Count"
        Me.optSetResultCount.UseVisualStyleBackColor = False
        '
        'lblElement
        '
        Me.lblElement.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblElement.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElement.ForeColor = System.Drawing.Color.White
        Me.lblElement.Location = New System.Drawing.Point(0, 0)
        Me.lblElement.Name = "lblElement"
        Me.lblElement.Size = New System.Drawing.Size(122, 37)
        Me.lblElement.TabIndex = 41
        Me.lblElement.Text = " Display Element:"
        Me.lblElement.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Snow
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(160, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(342, 49)
        Me.Label6.TabIndex = 222
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Snow
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(543, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(302, 49)
        Me.Label5.TabIndex = 221
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'frmColorFontWeb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(892, 640)
        Me.Controls.Add(Me.pnlElements)
        Me.Controls.Add(Me.pnlTextures)
        Me.Controls.Add(Me.pnlResults)
        Me.Controls.Add(Me.pnlColors)
        Me.Controls.Add(Me.pnlCommands)
        Me.Controls.Add(Me.pnlFonts)
        Me.Controls.Add(Me.mnuMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(900, 2400)
        Me.MinimumSize = New System.Drawing.Size(900, 600)
        Me.Name = "frmColorFontWeb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Results Display - Set Browser Colors and Fonts"
        Me.pnlOKCancel.ResumeLayout(False)
        Me.pnlResults.ResumeLayout(False)
        Me.pnlFontStyles.ResumeLayout(False)
        Me.pnlFontStyles.PerformLayout()
        Me.pnlColorSets.ResumeLayout(False)
        Me.pnlColorSets.PerformLayout()
        Me.pnlColors.ResumeLayout(False)
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlFonts.ResumeLayout(False)
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.pnlTextures.ResumeLayout(False)
        Me.pnlTexture.ResumeLayout(False)
        CType(Me.pbTexture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBackMode.ResumeLayout(False)
        Me.pnlBackMode.PerformLayout()
        Me.pnlElements.ResumeLayout(False)
        Me.pnlElements.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
