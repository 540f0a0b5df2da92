<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.pnlCommand = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkFastExit = New System.Windows.Forms.CheckBox
        Me.chkCheckFavURLs = New System.Windows.Forms.CheckBox
        Me.btnFireFoxPath = New System.Windows.Forms.Button
        Me.lblFireFoxPath = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnExplorerPath = New System.Windows.Forms.Button
        Me.lblExplorerPath = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.fbdBrowsers = New System.Windows.Forms.FolderBrowserDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnFontsColorsWeb = New System.Windows.Forms.Button
        Me.chkCheckersBrw = New System.Windows.Forms.CheckBox
        Me.chkSourcesBrw = New System.Windows.Forms.CheckBox
        Me.chkTopMost = New System.Windows.Forms.CheckBox
        Me.tcOptions = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.chkBaseURLs = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtResultLimitTotal = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtResultLimitProvider = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtZipCode = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnClearCache = New System.Windows.Forms.Button
        Me.updDays = New System.Windows.Forms.NumericUpDown
        Me.lblClearCacheByAge = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnFontsColors = New System.Windows.Forms.Button
        Me.txtTextFetchLimit = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.chkSiteTester = New System.Windows.Forms.CheckBox
        Me.cboSiteTester = New System.Windows.Forms.ComboBox
        Me.chkSources = New System.Windows.Forms.CheckBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lblAvailableHeader = New System.Windows.Forms.Label
        Me.pnlBrowsers = New System.Windows.Forms.Panel
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtOtherParam = New System.Windows.Forms.TextBox
        Me.txtOtherPath = New System.Windows.Forms.TextBox
        Me.btnClearChrome = New System.Windows.Forms.Button
        Me.btnChromePath = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.btnClearUser = New System.Windows.Forms.Button
        Me.btnClearFlock = New System.Windows.Forms.Button
        Me.btnClearOpera = New System.Windows.Forms.Button
        Me.btnClearFirefox = New System.Windows.Forms.Button
        Me.btnClearExplorer = New System.Windows.Forms.Button
        Me.txtOtherName = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.btnOtherPath = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnFlockPath = New System.Windows.Forms.Button
        Me.lblFlockPath = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.btnOperaPath = New System.Windows.Forms.Button
        Me.lblOperaPath = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.updTimeOut = New System.Windows.Forms.NumericUpDown
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtWebSearchPause = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtBrowserBusy = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtBrowserMax = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtBrowserPause = New System.Windows.Forms.TextBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtPassword = New System.Windows.Forms.TextBox
        Me.lblSetPassword = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.chlCategories = New System.Windows.Forms.CheckedListBox
        Me.lblUnlockPassword = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.btnAddNew = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnReplace = New System.Windows.Forms.Button
        Me.lvwPasteValues = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.txtChromePath = New System.Windows.Forms.TextBox
        Me.pnlCommand.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tcOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.updDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.pnlBrowsers.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.updTimeOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCommand
        '
        Me.pnlCommand.Controls.Add(Me.btnCancel)
        Me.pnlCommand.Controls.Add(Me.btnOK)
        Me.pnlCommand.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCommand.Location = New System.Drawing.Point(466, 1)
        Me.pnlCommand.Name = "pnlCommand"
        Me.pnlCommand.Size = New System.Drawing.Size(168, 27)
        Me.pnlCommand.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(94, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(4, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(71, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pnlCommand)
        Me.pnlBottom.Controls.Add(Me.Label2)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 337)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(634, 28)
        Me.pnlBottom.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(634, 1)
        Me.Label2.TabIndex = 0
        '
        'chkFastExit
        '
        Me.chkFastExit.AutoSize = True
        Me.chkFastExit.Location = New System.Drawing.Point(39, 150)
        Me.chkFastExit.Name = "chkFastExit"
        Me.chkFastExit.Size = New System.Drawing.Size(200, 17)
        Me.chkFastExit.TabIndex = 4
        Me.chkFastExit.Text = "Enable Fast (no save) Exit on X-Click"
        Me.chkFastExit.UseVisualStyleBackColor = True
        '
        'chkCheckFavURLs
        '
        Me.chkCheckFavURLs.AutoSize = True
        Me.chkCheckFavURLs.Location = New System.Drawing.Point(39, 112)
        Me.chkCheckFavURLs.Name = "chkCheckFavURLs"
        Me.chkCheckFavURLs.Size = New System.Drawing.Size(258, 17)
        Me.chkCheckFavURLs.TabIndex = 3
        Me.chkCheckFavURLs.Text = "Check for duplicate URLs when adding Favorites"
        Me.chkCheckFavURLs.UseVisualStyleBackColor = True
        '
        'btnFireFoxPath
        '
        Me.btnFireFoxPath.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFireFoxPath.Location = New System.Drawing.Point(504, 49)
        Me.btnFireFoxPath.Name = "btnFireFoxPath"
        Me.btnFireFoxPath.Size = New System.Drawing.Size(28, 24)
        Me.btnFireFoxPath.TabIndex = 2
        Me.btnFireFoxPath.Text = "..."
        Me.btnFireFoxPath.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnFireFoxPath.UseVisualStyleBackColor = True
        '
        'lblFireFoxPath
        '
        Me.lblFireFoxPath.AutoEllipsis = True
        Me.lblFireFoxPath.BackColor = System.Drawing.Color.White
        Me.lblFireFoxPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFireFoxPath.Location = New System.Drawing.Point(56, 49)
        Me.lblFireFoxPath.Name = "lblFireFoxPath"
        Me.lblFireFoxPath.Size = New System.Drawing.Size(442, 24)
        Me.lblFireFoxPath.TabIndex = 2
        Me.lblFireFoxPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "FireFox"
        '
        'btnExplorerPath
        '
        Me.btnExplorerPath.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExplorerPath.Location = New System.Drawing.Point(504, 15)
        Me.btnExplorerPath.Name = "btnExplorerPath"
        Me.btnExplorerPath.Size = New System.Drawing.Size(28, 24)
        Me.btnExplorerPath.TabIndex = 0
        Me.btnExplorerPath.Text = "..."
        Me.btnExplorerPath.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnExplorerPath.UseVisualStyleBackColor = True
        '
        'lblExplorerPath
        '
        Me.lblExplorerPath.AutoEllipsis = True
        Me.lblExplorerPath.BackColor = System.Drawing.Color.White
        Me.lblExplorerPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblExplorerPath.Location = New System.Drawing.Point(56, 15)
        Me.lblExplorerPath.Name = "lblExplorerPath"
        Me.lblExplorerPath.Size = New System.Drawing.Size(442, 24)
        Me.lblExplorerPath.TabIndex = 0
        Me.lblExplorerPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(45, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Explorer"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnFontsColorsWeb)
        Me.GroupBox1.Controls.Add(Me.chkCheckersBrw)
        Me.GroupBox1.Controls.Add(Me.chkSourcesBrw)
        Me.GroupBox1.Controls.Add(Me.chkTopMost)
        Me.GroupBox1.Location = New System.Drawing.Point(49, 153)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(535, 117)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "ToolBar Mode"
        '
        'btnFontsColorsWeb
        '
        Me.btnFontsColorsWeb.Location = New System.Drawing.Point(435, 79)
        Me.btnFontsColorsWeb.Name = "btnFontsColorsWeb"
        Me.btnFontsColorsWeb.Size = New System.Drawing.Size(84, 24)
        Me.btnFontsColorsWeb.TabIndex = 3
        Me.btnFontsColorsWeb.Text = "Fonts && Colors"
        Me.btnFontsColorsWeb.UseVisualStyleBackColor = True
        '
        'chkCheckersBrw
        '
        Me.chkCheckersBrw.AutoSize = True
        Me.chkCheckersBrw.Location = New System.Drawing.Point(185, 28)
        Me.chkCheckersBrw.Name = "chkCheckersBrw"
        Me.chkCheckersBrw.Size = New System.Drawing.Size(112, 17)
        Me.chkCheckersBrw.TabIndex = 1
        Me.chkCheckersBrw.Text = "Show Site Testers"
        Me.chkCheckersBrw.UseVisualStyleBackColor = True
        '
        'chkSourcesBrw
        '
        Me.chkSourcesBrw.AutoSize = True
        Me.chkSourcesBrw.Location = New System.Drawing.Point(362, 28)
        Me.chkSourcesBrw.Name = "chkSourcesBrw"
        Me.chkSourcesBrw.Size = New System.Drawing.Size(128, 17)
        Me.chkSourcesBrw.TabIndex = 2
        Me.chkSourcesBrw.Text = "Show Result Sources"
        Me.chkSourcesBrw.UseVisualStyleBackColor = True
        '
        'chkTopMost
        '
        Me.chkTopMost.AutoSize = True
        Me.chkTopMost.Location = New System.Drawing.Point(24, 28)
        Me.chkTopMost.Name = "chkTopMost"
        Me.chkTopMost.Size = New System.Drawing.Size(96, 17)
        Me.chkTopMost.TabIndex = 0
        Me.chkTopMost.Text = "Always on Top"
        Me.chkTopMost.UseVisualStyleBackColor = True
        '
        'tcOptions
        '
        Me.tcOptions.Controls.Add(Me.TabPage1)
        Me.tcOptions.Controls.Add(Me.TabPage2)
        Me.tcOptions.Controls.Add(Me.TabPage3)
        Me.tcOptions.Controls.Add(Me.TabPage4)
        Me.tcOptions.Controls.Add(Me.TabPage5)
        Me.tcOptions.Controls.Add(Me.TabPage6)
        Me.tcOptions.Location = New System.Drawing.Point(8, 8)
        Me.tcOptions.Name = "tcOptions"
        Me.tcOptions.SelectedIndex = 0
        Me.tcOptions.Size = New System.Drawing.Size(620, 322)
        Me.tcOptions.TabIndex = 4
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkBaseURLs)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.txtResultLimitTotal)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.txtResultLimitProvider)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtZipCode)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.btnClearCache)
        Me.TabPage1.Controls.Add(Me.updDays)
        Me.TabPage1.Controls.Add(Me.lblClearCacheByAge)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.chkFastExit)
        Me.TabPage1.Controls.Add(Me.chkCheckFavURLs)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(612, 296)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "General"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'chkBaseURLs
        '
        Me.chkBaseURLs.AutoSize = True
        Me.chkBaseURLs.Location = New System.Drawing.Point(39, 76)
        Me.chkBaseURLs.Name = "chkBaseURLs"
        Me.chkBaseURLs.Size = New System.Drawing.Size(129, 17)
        Me.chkBaseURLs.TabIndex = 2
        Me.chkBaseURLs.Text = "Save only base URLs"
        Me.chkBaseURLs.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(36, 41)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(130, 13)
        Me.Label12.TabIndex = 15
        Me.Label12.Text = "MetaSearch Result Limits:"
        '
        'txtResultLimitTotal
        '
        Me.txtResultLimitTotal.Location = New System.Drawing.Point(348, 37)
        Me.txtResultLimitTotal.Name = "txtResultLimitTotal"
        Me.txtResultLimitTotal.Size = New System.Drawing.Size(91, 20)
        Me.txtResultLimitTotal.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(443, 41)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 13)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "total"
        '
        'txtResultLimitProvider
        '
        Me.txtResultLimitProvider.Location = New System.Drawing.Point(177, 37)
        Me.txtResultLimitProvider.Name = "txtResultLimitProvider"
        Me.txtResultLimitProvider.Size = New System.Drawing.Size(91, 20)
        Me.txtResultLimitProvider.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(271, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 13)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "per Provider"
        '
        'txtZipCode
        '
        Me.txtZipCode.Location = New System.Drawing.Point(374, 222)
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(91, 20)
        Me.txtZipCode.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(36, 226)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(332, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Local Zip Code (automatically used in some location-based searches)"
        '
        'btnClearCache
        '
        Me.btnClearCache.Location = New System.Drawing.Point(380, 184)
        Me.btnClearCache.Name = "btnClearCache"
        Me.btnClearCache.Size = New System.Drawing.Size(116, 23)
        Me.btnClearCache.TabIndex = 6
        Me.btnClearCache.Text = "Clear Cache Now"
        Me.btnClearCache.UseVisualStyleBackColor = True
        '
        'updDays
        '
        Me.updDays.Location = New System.Drawing.Point(247, 184)
        Me.updDays.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.updDays.Name = "updDays"
        Me.updDays.Size = New System.Drawing.Size(68, 20)
        Me.updDays.TabIndex = 5
        Me.updDays.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'lblClearCacheByAge
        '
        Me.lblClearCacheByAge.AutoSize = True
        Me.lblClearCacheByAge.Location = New System.Drawing.Point(319, 188)
        Me.lblClearCacheByAge.Name = "lblClearCacheByAge"
        Me.lblClearCacheByAge.Size = New System.Drawing.Size(46, 13)
        Me.lblClearCacheByAge.TabIndex = 7
        Me.lblClearCacheByAge.Text = "days old"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 188)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(205, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Keep Cached Search results until they are"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(612, 296)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Windows"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnFontsColors)
        Me.GroupBox2.Controls.Add(Me.txtTextFetchLimit)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.chkSiteTester)
        Me.GroupBox2.Controls.Add(Me.cboSiteTester)
        Me.GroupBox2.Controls.Add(Me.chkSources)
        Me.GroupBox2.Location = New System.Drawing.Point(49, 21)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(535, 108)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Standard Mode"
        '
        'btnFontsColors
        '
        Me.btnFontsColors.Location = New System.Drawing.Point(435, 73)
        Me.btnFontsColors.Name = "btnFontsColors"
        Me.btnFontsColors.Size = New System.Drawing.Size(84, 24)
        Me.btnFontsColors.TabIndex = 4
        Me.btnFontsColors.Text = "Fonts && Colors"
        Me.btnFontsColors.UseVisualStyleBackColor = True
        '
        'txtTextFetchLimit
        '
        Me.txtTextFetchLimit.Location = New System.Drawing.Point(150, 77)
        Me.txtTextFetchLimit.Name = "txtTextFetchLimit"
        Me.txtTextFetchLimit.Size = New System.Drawing.Size(100, 20)
        Me.txtTextFetchLimit.TabIndex = 3
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(21, 80)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(126, 13)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "Text Fetch character limit"
        '
        'chkSiteTester
        '
        Me.chkSiteTester.AutoSize = True
        Me.chkSiteTester.Location = New System.Drawing.Point(24, 50)
        Me.chkSiteTester.Name = "chkSiteTester"
        Me.chkSiteTester.Size = New System.Drawing.Size(148, 17)
        Me.chkSiteTester.TabIndex = 1
        Me.chkSiteTester.Text = "PreTest Result URLs with"
        Me.chkSiteTester.UseVisualStyleBackColor = True
        '
        'cboSiteTester
        '
        Me.cboSiteTester.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSiteTester.FormattingEnabled = True
        Me.cboSiteTester.Location = New System.Drawing.Point(174, 48)
        Me.cboSiteTester.Name = "cboSiteTester"
        Me.cboSiteTester.Size = New System.Drawing.Size(232, 21)
        Me.cboSiteTester.TabIndex = 2
        '
        'chkSources
        '
        Me.chkSources.AutoSize = True
        Me.chkSources.Location = New System.Drawing.Point(24, 26)
        Me.chkSources.Name = "chkSources"
        Me.chkSources.Size = New System.Drawing.Size(128, 17)
        Me.chkSources.TabIndex = 0
        Me.chkSources.Text = "Show Result Sources"
        Me.chkSources.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblAvailableHeader)
        Me.TabPage3.Controls.Add(Me.pnlBrowsers)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(612, 296)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "External Programs"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lblAvailableHeader
        '
        Me.lblAvailableHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblAvailableHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailableHeader.ForeColor = System.Drawing.Color.White
        Me.lblAvailableHeader.Location = New System.Drawing.Point(8, 12)
        Me.lblAvailableHeader.Name = "lblAvailableHeader"
        Me.lblAvailableHeader.Size = New System.Drawing.Size(198, 20)
        Me.lblAvailableHeader.TabIndex = 42
        Me.lblAvailableHeader.Text = "Browser Locations"
        Me.lblAvailableHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlBrowsers
        '
        Me.pnlBrowsers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBrowsers.Controls.Add(Me.txtChromePath)
        Me.pnlBrowsers.Controls.Add(Me.Label32)
        Me.pnlBrowsers.Controls.Add(Me.txtOtherParam)
        Me.pnlBrowsers.Controls.Add(Me.txtOtherPath)
        Me.pnlBrowsers.Controls.Add(Me.btnClearChrome)
        Me.pnlBrowsers.Controls.Add(Me.btnChromePath)
        Me.pnlBrowsers.Controls.Add(Me.Label23)
        Me.pnlBrowsers.Controls.Add(Me.btnClearUser)
        Me.pnlBrowsers.Controls.Add(Me.btnClearFlock)
        Me.pnlBrowsers.Controls.Add(Me.btnClearOpera)
        Me.pnlBrowsers.Controls.Add(Me.btnClearFirefox)
        Me.pnlBrowsers.Controls.Add(Me.btnClearExplorer)
        Me.pnlBrowsers.Controls.Add(Me.txtOtherName)
        Me.pnlBrowsers.Controls.Add(Me.Label15)
        Me.pnlBrowsers.Controls.Add(Me.btnOtherPath)
        Me.pnlBrowsers.Controls.Add(Me.Label13)
        Me.pnlBrowsers.Controls.Add(Me.btnFlockPath)
        Me.pnlBrowsers.Controls.Add(Me.lblFlockPath)
        Me.pnlBrowsers.Controls.Add(Me.Label7)
        Me.pnlBrowsers.Controls.Add(Me.btnOperaPath)
        Me.pnlBrowsers.Controls.Add(Me.lblOperaPath)
        Me.pnlBrowsers.Controls.Add(Me.Label10)
        Me.pnlBrowsers.Controls.Add(Me.btnFireFoxPath)
        Me.pnlBrowsers.Controls.Add(Me.lblExplorerPath)
        Me.pnlBrowsers.Controls.Add(Me.lblFireFoxPath)
        Me.pnlBrowsers.Controls.Add(Me.Label1)
        Me.pnlBrowsers.Controls.Add(Me.Label4)
        Me.pnlBrowsers.Controls.Add(Me.btnExplorerPath)
        Me.pnlBrowsers.Location = New System.Drawing.Point(8, 32)
        Me.pnlBrowsers.Name = "pnlBrowsers"
        Me.pnlBrowsers.Size = New System.Drawing.Size(596, 261)
        Me.pnlBrowsers.TabIndex = 2
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(312, 188)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(37, 13)
        Me.Label32.TabIndex = 21
        Me.Label32.Text = "Param"
        '
        'txtOtherParam
        '
        Me.txtOtherParam.Location = New System.Drawing.Point(353, 185)
        Me.txtOtherParam.Name = "txtOtherParam"
        Me.txtOtherParam.Size = New System.Drawing.Size(145, 20)
        Me.txtOtherParam.TabIndex = 11
        '
        'txtOtherPath
        '
        Me.txtOtherPath.Location = New System.Drawing.Point(56, 185)
        Me.txtOtherPath.Name = "txtOtherPath"
        Me.txtOtherPath.Size = New System.Drawing.Size(236, 20)
        Me.txtOtherPath.TabIndex = 10
        '
        'btnClearChrome
        '
        Me.btnClearChrome.Location = New System.Drawing.Point(544, 150)
        Me.btnClearChrome.Name = "btnClearChrome"
        Me.btnClearChrome.Size = New System.Drawing.Size(40, 24)
        Me.btnClearChrome.TabIndex = 9
        Me.btnClearChrome.Text = "Clear"
        Me.btnClearChrome.UseVisualStyleBackColor = True
        '
        'btnChromePath
        '
        Me.btnChromePath.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChromePath.Location = New System.Drawing.Point(504, 150)
        Me.btnChromePath.Name = "btnChromePath"
        Me.btnChromePath.Size = New System.Drawing.Size(28, 24)
        Me.btnChromePath.TabIndex = 8
        Me.btnChromePath.Text = "..."
        Me.btnChromePath.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnChromePath.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 153)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(43, 13)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "Chrome"
        '
        'btnClearUser
        '
        Me.btnClearUser.Location = New System.Drawing.Point(544, 183)
        Me.btnClearUser.Name = "btnClearUser"
        Me.btnClearUser.Size = New System.Drawing.Size(40, 24)
        Me.btnClearUser.TabIndex = 13
        Me.btnClearUser.Text = "Clear"
        Me.btnClearUser.UseVisualStyleBackColor = True
        '
        'btnClearFlock
        '
        Me.btnClearFlock.Location = New System.Drawing.Point(544, 117)
        Me.btnClearFlock.Name = "btnClearFlock"
        Me.btnClearFlock.Size = New System.Drawing.Size(40, 24)
        Me.btnClearFlock.TabIndex = 7
        Me.btnClearFlock.Text = "Clear"
        Me.btnClearFlock.UseVisualStyleBackColor = True
        '
        'btnClearOpera
        '
        Me.btnClearOpera.Location = New System.Drawing.Point(544, 83)
        Me.btnClearOpera.Name = "btnClearOpera"
        Me.btnClearOpera.Size = New System.Drawing.Size(40, 24)
        Me.btnClearOpera.TabIndex = 5
        Me.btnClearOpera.Text = "Clear"
        Me.btnClearOpera.UseVisualStyleBackColor = True
        '
        'btnClearFirefox
        '
        Me.btnClearFirefox.Location = New System.Drawing.Point(544, 49)
        Me.btnClearFirefox.Name = "btnClearFirefox"
        Me.btnClearFirefox.Size = New System.Drawing.Size(40, 24)
        Me.btnClearFirefox.TabIndex = 3
        Me.btnClearFirefox.Text = "Clear"
        Me.btnClearFirefox.UseVisualStyleBackColor = True
        '
        'btnClearExplorer
        '
        Me.btnClearExplorer.Location = New System.Drawing.Point(544, 15)
        Me.btnClearExplorer.Name = "btnClearExplorer"
        Me.btnClearExplorer.Size = New System.Drawing.Size(40, 24)
        Me.btnClearExplorer.TabIndex = 1
        Me.btnClearExplorer.Text = "Clear"
        Me.btnClearExplorer.UseVisualStyleBackColor = True
        '
        'txtOtherName
        '
        Me.txtOtherName.Location = New System.Drawing.Point(180, 220)
        Me.txtOtherName.Name = "txtOtherName"
        Me.txtOtherName.Size = New System.Drawing.Size(318, 20)
        Me.txtOtherName.TabIndex = 14
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(56, 223)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(123, 13)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "Show Other In menus as"
        '
        'btnOtherPath
        '
        Me.btnOtherPath.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOtherPath.Location = New System.Drawing.Point(504, 183)
        Me.btnOtherPath.Name = "btnOtherPath"
        Me.btnOtherPath.Size = New System.Drawing.Size(28, 24)
        Me.btnOtherPath.TabIndex = 12
        Me.btnOtherPath.Text = "..."
        Me.btnOtherPath.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOtherPath.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(20, 188)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(33, 13)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "Other"
        '
        'btnFlockPath
        '
        Me.btnFlockPath.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFlockPath.Location = New System.Drawing.Point(504, 117)
        Me.btnFlockPath.Name = "btnFlockPath"
        Me.btnFlockPath.Size = New System.Drawing.Size(28, 24)
        Me.btnFlockPath.TabIndex = 6
        Me.btnFlockPath.Text = "..."
        Me.btnFlockPath.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnFlockPath.UseVisualStyleBackColor = True
        '
        'lblFlockPath
        '
        Me.lblFlockPath.AutoEllipsis = True
        Me.lblFlockPath.BackColor = System.Drawing.Color.White
        Me.lblFlockPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFlockPath.Location = New System.Drawing.Point(56, 117)
        Me.lblFlockPath.Name = "lblFlockPath"
        Me.lblFlockPath.Size = New System.Drawing.Size(442, 24)
        Me.lblFlockPath.TabIndex = 6
        Me.lblFlockPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 120)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Flock"
        '
        'btnOperaPath
        '
        Me.btnOperaPath.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOperaPath.Location = New System.Drawing.Point(504, 83)
        Me.btnOperaPath.Name = "btnOperaPath"
        Me.btnOperaPath.Size = New System.Drawing.Size(28, 24)
        Me.btnOperaPath.TabIndex = 4
        Me.btnOperaPath.Text = "..."
        Me.btnOperaPath.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.btnOperaPath.UseVisualStyleBackColor = True
        '
        'lblOperaPath
        '
        Me.lblOperaPath.AutoEllipsis = True
        Me.lblOperaPath.BackColor = System.Drawing.Color.White
        Me.lblOperaPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOperaPath.Location = New System.Drawing.Point(56, 83)
        Me.lblOperaPath.Name = "lblOperaPath"
        Me.lblOperaPath.Size = New System.Drawing.Size(442, 24)
        Me.lblOperaPath.TabIndex = 4
        Me.lblOperaPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(17, 86)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Opera"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(612, 296)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Performance"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.updTimeOut)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.txtWebSearchPause)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.Label35)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.txtBrowserBusy)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.txtBrowserMax)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 122)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(565, 154)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Internal Browser Control Usage Limits"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(139, 86)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(248, 13)
        Me.Label34.TabIndex = 11
        Me.Label34.Text = "seconds before terminating a browser page request"
        '
        'updTimeOut
        '
        Me.updTimeOut.Location = New System.Drawing.Point(79, 84)
        Me.updTimeOut.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.updTimeOut.Name = "updTimeOut"
        Me.updTimeOut.Size = New System.Drawing.Size(54, 20)
        Me.updTimeOut.TabIndex = 2
        Me.updTimeOut.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(41, 86)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 13)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "Allow"
        '
        'txtWebSearchPause
        '
        Me.txtWebSearchPause.Location = New System.Drawing.Point(248, 114)
        Me.txtWebSearchPause.Name = "txtWebSearchPause"
        Me.txtWebSearchPause.Size = New System.Drawing.Size(100, 20)
        Me.txtWebSearchPause.TabIndex = 3
        Me.txtWebSearchPause.Text = "1000"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(41, 117)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(208, 13)
        Me.Label33.TabIndex = 7
        Me.Label33.Text = "When running Group Web Searches, wait "
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(354, 117)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(153, 13)
        Me.Label35.TabIndex = 8
        Me.Label35.Text = "milliseconds between launches"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(41, 56)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(69, 13)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Allow at most"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(193, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(183, 13)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "Browser controls to be active at once"
        '
        'txtBrowserBusy
        '
        Me.txtBrowserBusy.Location = New System.Drawing.Point(116, 53)
        Me.txtBrowserBusy.Name = "txtBrowserBusy"
        Me.txtBrowserBusy.Size = New System.Drawing.Size(71, 20)
        Me.txtBrowserBusy.TabIndex = 1
        Me.txtBrowserBusy.Text = "16"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(41, 25)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(63, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Use at most"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(179, 25)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(269, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "total Browser controls (More controls use more memory.)"
        '
        'txtBrowserMax
        '
        Me.txtBrowserMax.Location = New System.Drawing.Point(110, 22)
        Me.txtBrowserMax.Name = "txtBrowserMax"
        Me.txtBrowserMax.Size = New System.Drawing.Size(63, 20)
        Me.txtBrowserMax.TabIndex = 0
        Me.txtBrowserMax.Text = "80"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.txtBrowserPause)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 18)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(565, 82)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Browser Result Launch Delay"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(41, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(198, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "When sending results to a browser, wait "
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(56, 49)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(442, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "(Note: change with caution - values too low can cause erratic behavior with some " & _
            "browsers.)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(346, 25)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(153, 13)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "milliseconds between launches"
        '
        'txtBrowserPause
        '
        Me.txtBrowserPause.Location = New System.Drawing.Point(240, 22)
        Me.txtBrowserPause.Name = "txtBrowserPause"
        Me.txtBrowserPause.Size = New System.Drawing.Size(100, 20)
        Me.txtBrowserPause.TabIndex = 2
        Me.txtBrowserPause.Text = "1000"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Panel1)
        Me.TabPage5.Controls.Add(Me.txtPassword)
        Me.TabPage5.Controls.Add(Me.lblSetPassword)
        Me.TabPage5.Controls.Add(Me.Label27)
        Me.TabPage5.Controls.Add(Me.chlCategories)
        Me.TabPage5.Controls.Add(Me.lblUnlockPassword)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(612, 296)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Categories"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Maroon
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(55, 206)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(502, 70)
        Me.Panel1.TabIndex = 5
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Location = New System.Drawing.Point(4, 4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(494, 62)
        Me.Panel2.TabIndex = 0
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(5, 8)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(492, 50)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = resources.GetString("Label28.Text")
        '
        'txtPassword
        '
        Me.txtPassword.Font = New System.Drawing.Font("Wingdings", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(327, 88)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(108)
        Me.txtPassword.Size = New System.Drawing.Size(242, 20)
        Me.txtPassword.TabIndex = 1
        '
        'lblSetPassword
        '
        Me.lblSetPassword.AutoSize = True
        Me.lblSetPassword.Location = New System.Drawing.Point(311, 66)
        Me.lblSetPassword.Name = "lblSetPassword"
        Me.lblSetPassword.Size = New System.Drawing.Size(145, 13)
        Me.lblSetPassword.TabIndex = 3
        Me.lblSetPassword.Text = "Password protect this setting:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(37, 32)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(251, 13)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "Allow access to Search Groups in these Categories:"
        '
        'chlCategories
        '
        Me.chlCategories.CheckOnClick = True
        Me.chlCategories.FormattingEnabled = True
        Me.chlCategories.Location = New System.Drawing.Point(40, 54)
        Me.chlCategories.Name = "chlCategories"
        Me.chlCategories.Size = New System.Drawing.Size(218, 124)
        Me.chlCategories.TabIndex = 0
        Me.chlCategories.ThreeDCheckBoxes = True
        '
        'lblUnlockPassword
        '
        Me.lblUnlockPassword.AutoSize = True
        Me.lblUnlockPassword.Location = New System.Drawing.Point(311, 66)
        Me.lblUnlockPassword.Name = "lblUnlockPassword"
        Me.lblUnlockPassword.Size = New System.Drawing.Size(188, 13)
        Me.lblUnlockPassword.TabIndex = 6
        Me.lblUnlockPassword.Text = "Enter Password to change this setting:"
        Me.lblUnlockPassword.Visible = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox4)
        Me.TabPage6.Controls.Add(Me.lvwPasteValues)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(612, 296)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Paste Values"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtName)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.txtValue)
        Me.GroupBox4.Controls.Add(Me.Label30)
        Me.GroupBox4.Controls.Add(Me.btnAddNew)
        Me.GroupBox4.Controls.Add(Me.btnRemove)
        Me.GroupBox4.Controls.Add(Me.btnReplace)
        Me.GroupBox4.Location = New System.Drawing.Point(24, 198)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(565, 82)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Edit Values"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(69, 19)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(124, 20)
        Me.txtName.TabIndex = 0
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(221, 22)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(34, 13)
        Me.Label31.TabIndex = 15
        Me.Label31.Text = "Value"
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(261, 19)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(298, 20)
        Me.txtValue.TabIndex = 1
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(28, 22)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(35, 13)
        Me.Label30.TabIndex = 14
        Me.Label30.Text = "Name"
        '
        'btnAddNew
        '
        Me.btnAddNew.Location = New System.Drawing.Point(16, 50)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(75, 23)
        Me.btnAddNew.TabIndex = 2
        Me.btnAddNew.Text = "Add New"
        Me.btnAddNew.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(208, 50)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(75, 23)
        Me.btnRemove.TabIndex = 4
        Me.btnRemove.Text = "Remove"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnReplace
        '
        Me.btnReplace.Location = New System.Drawing.Point(112, 50)
        Me.btnReplace.Name = "btnReplace"
        Me.btnReplace.Size = New System.Drawing.Size(75, 23)
        Me.btnReplace.TabIndex = 3
        Me.btnReplace.Text = "Replace"
        Me.btnReplace.UseVisualStyleBackColor = True
        '
        'lvwPasteValues
        '
        Me.lvwPasteValues.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwPasteValues.FullRowSelect = True
        Me.lvwPasteValues.GridLines = True
        Me.lvwPasteValues.HideSelection = False
        Me.lvwPasteValues.Location = New System.Drawing.Point(12, 12)
        Me.lvwPasteValues.MultiSelect = False
        Me.lvwPasteValues.Name = "lvwPasteValues"
        Me.lvwPasteValues.Size = New System.Drawing.Size(588, 168)
        Me.lvwPasteValues.TabIndex = 0
        Me.lvwPasteValues.UseCompatibleStateImageBehavior = False
        Me.lvwPasteValues.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 205
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Value"
        Me.ColumnHeader2.Width = 325
        '
        'txtChromePath
        '
        Me.txtChromePath.Location = New System.Drawing.Point(56, 150)
        Me.txtChromePath.Multiline = True
        Me.txtChromePath.Name = "txtChromePath"
        Me.txtChromePath.Size = New System.Drawing.Size(442, 24)
        Me.txtChromePath.TabIndex = 22
        '
        'frmOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.ClientSize = New System.Drawing.Size(634, 365)
        Me.Controls.Add(Me.tcOptions)
        Me.Controls.Add(Me.pnlBottom)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(642, 399)
        Me.MinimumSize = New System.Drawing.Size(642, 399)
        Me.Name = "frmOptions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Options"
        Me.pnlCommand.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tcOptions.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.updDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.pnlBrowsers.ResumeLayout(False)
        Me.pnlBrowsers.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.updTimeOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlCommand As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents chkCheckFavURLs As System.Windows.Forms.CheckBox
    Friend WithEvents chkFastExit As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnExplorerPath As System.Windows.Forms.Button
    Friend WithEvents lblExplorerPath As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnFireFoxPath As System.Windows.Forms.Button
    Friend WithEvents lblFireFoxPath As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents fbdBrowsers As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkTopMost As System.Windows.Forms.CheckBox
    Friend WithEvents tcOptions As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblClearCacheByAge As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents updDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnClearCache As System.Windows.Forms.Button
    Friend WithEvents txtZipCode As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkSources As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBrowsers As System.Windows.Forms.Panel
    Friend WithEvents lblAvailableHeader As System.Windows.Forms.Label
    Friend WithEvents btnOperaPath As System.Windows.Forms.Button
    Friend WithEvents lblOperaPath As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtResultLimitTotal As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtResultLimitProvider As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboSiteTester As System.Windows.Forms.ComboBox
    Friend WithEvents chkSiteTester As System.Windows.Forms.CheckBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnOtherPath As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnFlockPath As System.Windows.Forms.Button
    Friend WithEvents lblFlockPath As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtOtherName As System.Windows.Forms.TextBox
    Friend WithEvents btnClearUser As System.Windows.Forms.Button
    Friend WithEvents btnClearFlock As System.Windows.Forms.Button
    Friend WithEvents btnClearOpera As System.Windows.Forms.Button
    Friend WithEvents btnClearFirefox As System.Windows.Forms.Button
    Friend WithEvents btnClearExplorer As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtBrowserMax As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtBrowserPause As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtBrowserBusy As System.Windows.Forms.TextBox
    Friend WithEvents btnClearChrome As System.Windows.Forms.Button
    Friend WithEvents btnChromePath As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chlCategories As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblSetPassword As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblUnlockPassword As System.Windows.Forms.Label
    Friend WithEvents chkSourcesBrw As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents lvwPasteValues As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnReplace As System.Windows.Forms.Button
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtOtherPath As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txtOtherParam As System.Windows.Forms.TextBox
    Friend WithEvents txtWebSearchPause As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents updTimeOut As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkCheckersBrw As System.Windows.Forms.CheckBox
    Friend WithEvents chkBaseURLs As System.Windows.Forms.CheckBox
    Friend WithEvents txtTextFetchLimit As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnFontsColors As System.Windows.Forms.Button
    Friend WithEvents btnFontsColorsWeb As System.Windows.Forms.Button
    Friend WithEvents txtChromePath As System.Windows.Forms.TextBox
End Class
