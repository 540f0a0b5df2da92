<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustom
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustom))
        Me.pnlForm = New System.Windows.Forms.Panel
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.pnlMenu = New System.Windows.Forms.Panel
        Me.mnuMain = New System.Windows.Forms.MenuStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpenSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSaveSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmExit = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmShowProviders = New System.Windows.Forms.ToolStripMenuItem
        Me.pbTop = New System.Windows.Forms.PictureBox
        Me.tmrFirstFocus = New System.Windows.Forms.Timer(Me.components)
        Me.cmsFields = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveField = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearFields = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditFields = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlProviders = New System.Windows.Forms.Panel
        Me.lvwProviders = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.lblProvidersHeader = New System.Windows.Forms.Label
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pnlExit = New System.Windows.Forms.Panel
        Me.btnExit = New System.Windows.Forms.Button
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.btnSearch = New System.Windows.Forms.Button
        Me.pbBottom = New System.Windows.Forms.PictureBox
        Me.pnlProgress = New System.Windows.Forms.Panel
        Me.btnStopSearch = New System.Windows.Forms.Button
        Me.lblStatus = New System.Windows.Forms.Label
        Me.tmrGroup = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTop.SuspendLayout()
        Me.pnlMenu.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        CType(Me.pbTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsFields.SuspendLayout()
        Me.pnlProviders.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlExit.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        CType(Me.pbBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlForm
        '
        Me.pnlForm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlForm.Location = New System.Drawing.Point(3, 24)
        Me.pnlForm.Name = "pnlForm"
        Me.pnlForm.Size = New System.Drawing.Size(664, 235)
        Me.pnlForm.TabIndex = 9
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.pnlMenu)
        Me.pnlTop.Controls.Add(Me.pbTop)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(664, 28)
        Me.pnlTop.TabIndex = 4
        '
        'pnlMenu
        '
        Me.pnlMenu.Controls.Add(Me.mnuMain)
        Me.pnlMenu.Location = New System.Drawing.Point(3, 1)
        Me.pnlMenu.Name = "pnlMenu"
        Me.pnlMenu.Size = New System.Drawing.Size(135, 24)
        Me.pnlMenu.TabIndex = 7
        '
        'mnuMain
        '
        Me.mnuMain.BackgroundImage = My.Resources.Resources.blank
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmShowProviders})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(135, 24)
        Me.mnuMain.TabIndex = 0
        Me.mnuMain.Text = "MenuStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmOpenSearch, Me.tsmSaveSearch, Me.ToolStripMenuItem1, Me.tsmExit})
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.Size = New System.Drawing.Size(35, 20)
        Me.tsmFile.Text = "&File"
        '
        'tsmOpenSearch
        '
        Me.tsmOpenSearch.Name = "tsmOpenSearch"
        Me.tsmOpenSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpenSearch.Size = New System.Drawing.Size(187, 22)
        Me.tsmOpenSearch.Text = "&Open Search"
        '
        'tsmSaveSearch
        '
        Me.tsmSaveSearch.Name = "tsmSaveSearch"
        Me.tsmSaveSearch.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSaveSearch.Size = New System.Drawing.Size(187, 22)
        Me.tsmSaveSearch.Text = "&Save Search"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(184, 6)
        '
        'tsmExit
        '
        Me.tsmExit.Name = "tsmExit"
        Me.tsmExit.Size = New System.Drawing.Size(187, 22)
        Me.tsmExit.Text = "E&xit"
        '
        'tsmShowProviders
        '
        Me.tsmShowProviders.Name = "tsmShowProviders"
        Me.tsmShowProviders.Size = New System.Drawing.Size(71, 20)
        Me.tsmShowProviders.Text = "&Show Sites"
        '
        'pbTop
        '
        Me.pbTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbTop.Location = New System.Drawing.Point(0, 0)
        Me.pbTop.Name = "pbTop"
        Me.pbTop.Size = New System.Drawing.Size(664, 28)
        Me.pbTop.TabIndex = 0
        Me.pbTop.TabStop = False
        '
        'tmrFirstFocus
        '
        Me.tmrFirstFocus.Interval = 500
        '
        'cmsFields
        '
        Me.cmsFields.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRemoveField, Me.tsmClearFields, Me.tsmEditFields})
        Me.cmsFields.Name = "cmsTargets"
        Me.cmsFields.Size = New System.Drawing.Size(154, 70)
        '
        'tsmRemoveField
        '
        Me.tsmRemoveField.Name = "tsmRemoveField"
        Me.tsmRemoveField.Size = New System.Drawing.Size(153, 22)
        Me.tsmRemoveField.Text = "Remove Entry"
        '
        'tsmClearFields
        '
        Me.tsmClearFields.Name = "tsmClearFields"
        Me.tsmClearFields.Size = New System.Drawing.Size(153, 22)
        Me.tsmClearFields.Text = "Clear Entries"
        '
        'tsmEditFields
        '
        Me.tsmEditFields.Name = "tsmEditFields"
        Me.tsmEditFields.Size = New System.Drawing.Size(153, 22)
        Me.tsmEditFields.Text = "Edit Entries..."
        '
        'pnlProviders
        '
        Me.pnlProviders.Controls.Add(Me.lvwProviders)
        Me.pnlProviders.Controls.Add(Me.lblProvidersHeader)
        Me.pnlProviders.Location = New System.Drawing.Point(3, 96)
        Me.pnlProviders.Name = "pnlProviders"
        Me.pnlProviders.Size = New System.Drawing.Size(664, 131)
        Me.pnlProviders.TabIndex = 10
        '
        'lvwProviders
        '
        Me.lvwProviders.CheckBoxes = True
        Me.lvwProviders.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwProviders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwProviders.FullRowSelect = True
        Me.lvwProviders.GridLines = True
        Me.lvwProviders.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwProviders.HideSelection = False
        Me.lvwProviders.Location = New System.Drawing.Point(0, 20)
        Me.lvwProviders.Name = "lvwProviders"
        Me.lvwProviders.Size = New System.Drawing.Size(664, 111)
        Me.lvwProviders.TabIndex = 43
        Me.lvwProviders.UseCompatibleStateImageBehavior = False
        Me.lvwProviders.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 22
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Provider"
        Me.ColumnHeader2.Width = 175
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 422
        '
        'lblProvidersHeader
        '
        Me.lblProvidersHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblProvidersHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblProvidersHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvidersHeader.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblProvidersHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblProvidersHeader.Name = "lblProvidersHeader"
        Me.lblProvidersHeader.Size = New System.Drawing.Size(664, 20)
        Me.lblProvidersHeader.TabIndex = 42
        Me.lblProvidersHeader.Text = "Available Web SItes"
        Me.lblProvidersHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pnlExit)
        Me.pnlBottom.Controls.Add(Me.pnlSearch)
        Me.pnlBottom.Controls.Add(Me.pbBottom)
        Me.pnlBottom.Location = New System.Drawing.Point(0, 343)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(518, 28)
        Me.pnlBottom.TabIndex = 11
        '
        'pnlExit
        '
        Me.pnlExit.BackColor = System.Drawing.Color.SteelBlue
        Me.pnlExit.Controls.Add(Me.btnExit)
        Me.pnlExit.Location = New System.Drawing.Point(333, 0)
        Me.pnlExit.Name = "pnlExit"
        Me.pnlExit.Size = New System.Drawing.Size(73, 26)
        Me.pnlExit.TabIndex = 12
        '
        'btnExit
        '
        Me.btnExit.BackgroundImage = My.Resources.Resources.blank
        Me.btnExit.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(0, 0)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(73, 27)
        Me.btnExit.TabIndex = 11
        Me.btnExit.Text = "Exit"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'pnlSearch
        '
        Me.pnlSearch.BackColor = System.Drawing.Color.SteelBlue
        Me.pnlSearch.Controls.Add(Me.btnSearch)
        Me.pnlSearch.Location = New System.Drawing.Point(229, 0)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(73, 26)
        Me.pnlSearch.TabIndex = 6
        '
        'btnSearch
        '
        Me.btnSearch.BackgroundImage = My.Resources.Resources.blank
        Me.btnSearch.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.Location = New System.Drawing.Point(0, 0)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(73, 27)
        Me.btnSearch.TabIndex = 10
        Me.btnSearch.Text = "Find"
        Me.btnSearch.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'pbBottom
        '
        Me.pbBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbBottom.Location = New System.Drawing.Point(0, 0)
        Me.pbBottom.Name = "pbBottom"
        Me.pbBottom.Size = New System.Drawing.Size(518, 28)
        Me.pbBottom.TabIndex = 2
        Me.pbBottom.TabStop = False
        '
        'pnlProgress
        '
        Me.pnlProgress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlProgress.Controls.Add(Me.btnStopSearch)
        Me.pnlProgress.Controls.Add(Me.lblStatus)
        Me.pnlProgress.Location = New System.Drawing.Point(216, 283)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(314, 27)
        Me.pnlProgress.TabIndex = 14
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
        Me.btnStopSearch.Size = New System.Drawing.Size(118, 27)
        Me.btnStopSearch.TabIndex = 9
        Me.btnStopSearch.Text = "      Stop  Finding"
        Me.btnStopSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStopSearch.UseVisualStyleBackColor = True
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(128, 2)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(183, 22)
        Me.lblStatus.TabIndex = 8
        Me.lblStatus.Text = "Finding..."
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmrGroup
        '
        Me.tmrGroup.Interval = 1000
        '
        'frmCustom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Magenta
        Me.ClientSize = New System.Drawing.Size(664, 383)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlProgress)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlProviders)
        Me.Controls.Add(Me.pnlForm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "frmCustom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "selvaDor Search Form: "
        Me.TransparencyKey = System.Drawing.Color.Magenta
        Me.pnlTop.ResumeLayout(False)
        Me.pnlMenu.ResumeLayout(False)
        Me.pnlMenu.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        CType(Me.pbTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsFields.ResumeLayout(False)
        Me.pnlProviders.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlExit.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        CType(Me.pbBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlProgress.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlForm As System.Windows.Forms.Panel
    Friend WithEvents tmrFirstFocus As System.Windows.Forms.Timer
    Friend WithEvents cmsFields As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmRemoveField As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClearFields As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEditFields As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlProviders As System.Windows.Forms.Panel
    Friend WithEvents lvwProviders As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblProvidersHeader As System.Windows.Forms.Label
    Friend WithEvents pbTop As System.Windows.Forms.PictureBox
    Friend WithEvents pnlMenu As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents pbBottom As System.Windows.Forms.PictureBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlExit As System.Windows.Forms.Panel
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOpenSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSaveSearch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowProviders As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents btnStopSearch As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents tmrGroup As System.Windows.Forms.Timer

End Class
