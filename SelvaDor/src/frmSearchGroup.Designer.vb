<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchGroup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearchGroup))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.lblSearchGroup = New System.Windows.Forms.Label
        Me.cboTarget = New System.Windows.Forms.ComboBox
        Me.pnlCommandsRight = New System.Windows.Forms.Panel
        Me.pnlIncluded = New System.Windows.Forms.Panel
        Me.pnlFindIncluded = New System.Windows.Forms.Panel
        Me.tsFindIncluded = New System.Windows.Forms.ToolStrip
        Me.tsbFindIncluded = New System.Windows.Forms.ToolStripButton
        Me.tscTargetIncluded = New System.Windows.Forms.ToolStripComboBox
        Me.pnlIncludedInner = New System.Windows.Forms.Panel
        Me.lvwIncluded = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.lblIncludedHeader = New System.Windows.Forms.Label
        Me.pnlAvailable = New System.Windows.Forms.Panel
        Me.pnlAvailableInner = New System.Windows.Forms.Panel
        Me.lvwAvailable = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.tsFindText = New System.Windows.Forms.ToolStrip
        Me.tsbFindAvailable = New System.Windows.Forms.ToolStripButton
        Me.tscTargetAvail = New System.Windows.Forms.ToolStripComboBox
        Me.lblAvailableHeader = New System.Windows.Forms.Label
        Me.pnlAddRemove = New System.Windows.Forms.Panel
        Me.btnAddProvider = New System.Windows.Forms.Button
        Me.btnRemoveProvider = New System.Windows.Forms.Button
        Me.cmsTargets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveTarget = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearTargets = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditTargets = New System.Windows.Forms.ToolStripMenuItem
        Me.tsMain = New System.Windows.Forms.ToolStrip
        Me.tslFilter = New System.Windows.Forms.ToolStripLabel
        Me.tscOwner = New System.Windows.Forms.ToolStripComboBox
        Me.tslCategories = New System.Windows.Forms.ToolStripLabel
        Me.tscCategories = New System.Windows.Forms.ToolStripComboBox
        Me.tslGroups = New System.Windows.Forms.ToolStripLabel
        Me.tscGroups = New System.Windows.Forms.ToolStripComboBox
        Me.tmrTopMostEnd = New System.Windows.Forms.Timer(Me.components)
        Me.btnFind = New System.Windows.Forms.Button
        Me.pnlCommands.SuspendLayout()
        Me.pnlCommandsRight.SuspendLayout()
        Me.pnlIncluded.SuspendLayout()
        Me.pnlFindIncluded.SuspendLayout()
        Me.tsFindIncluded.SuspendLayout()
        Me.pnlIncludedInner.SuspendLayout()
        Me.pnlAvailable.SuspendLayout()
        Me.pnlAvailableInner.SuspendLayout()
        Me.tsFindText.SuspendLayout()
        Me.pnlAddRemove.SuspendLayout()
        Me.cmsTargets.SuspendLayout()
        Me.tsMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(16, 24)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(54, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(79, 24)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(54, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pnlCommands
        '
        Me.pnlCommands.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCommands.Controls.Add(Me.lblSearchGroup)
        Me.pnlCommands.Controls.Add(Me.btnFind)
        Me.pnlCommands.Controls.Add(Me.cboTarget)
        Me.pnlCommands.Controls.Add(Me.pnlCommandsRight)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 235)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(759, 54)
        Me.pnlCommands.TabIndex = 5
        '
        'lblSearchGroup
        '
        Me.lblSearchGroup.AutoSize = True
        Me.lblSearchGroup.Location = New System.Drawing.Point(9, 6)
        Me.lblSearchGroup.Name = "lblSearchGroup"
        Me.lblSearchGroup.Size = New System.Drawing.Size(69, 13)
        Me.lblSearchGroup.TabIndex = 13
        Me.lblSearchGroup.Text = "Search using"
        '
        'cboTarget
        '
        Me.cboTarget.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTarget.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTarget.FormattingEnabled = True
        Me.cboTarget.Location = New System.Drawing.Point(25, 24)
        Me.cboTarget.Name = "cboTarget"
        Me.cboTarget.Size = New System.Drawing.Size(498, 21)
        Me.cboTarget.TabIndex = 1
        '
        'pnlCommandsRight
        '
        Me.pnlCommandsRight.Controls.Add(Me.btnCancel)
        Me.pnlCommandsRight.Controls.Add(Me.btnOK)
        Me.pnlCommandsRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCommandsRight.Location = New System.Drawing.Point(613, 0)
        Me.pnlCommandsRight.Name = "pnlCommandsRight"
        Me.pnlCommandsRight.Size = New System.Drawing.Size(144, 52)
        Me.pnlCommandsRight.TabIndex = 3
        '
        'pnlIncluded
        '
        Me.pnlIncluded.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlIncluded.Controls.Add(Me.pnlFindIncluded)
        Me.pnlIncluded.Controls.Add(Me.pnlIncludedInner)
        Me.pnlIncluded.Controls.Add(Me.lblIncludedHeader)
        Me.pnlIncluded.Location = New System.Drawing.Point(302, 28)
        Me.pnlIncluded.Name = "pnlIncluded"
        Me.pnlIncluded.Size = New System.Drawing.Size(200, 200)
        Me.pnlIncluded.TabIndex = 3
        '
        'pnlFindIncluded
        '
        Me.pnlFindIncluded.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.pnlFindIncluded.Controls.Add(Me.tsFindIncluded)
        Me.pnlFindIncluded.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFindIncluded.Location = New System.Drawing.Point(0, 174)
        Me.pnlFindIncluded.Name = "pnlFindIncluded"
        Me.pnlFindIncluded.Size = New System.Drawing.Size(198, 24)
        Me.pnlFindIncluded.TabIndex = 44
        '
        'tsFindIncluded
        '
        Me.tsFindIncluded.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tsFindIncluded.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsFindIncluded.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFindIncluded, Me.tscTargetIncluded})
        Me.tsFindIncluded.Location = New System.Drawing.Point(0, 0)
        Me.tsFindIncluded.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.tsFindIncluded.Name = "tsFindIncluded"
        Me.tsFindIncluded.Size = New System.Drawing.Size(198, 24)
        Me.tsFindIncluded.TabIndex = 42
        Me.tsFindIncluded.Text = "ToolStrip1"
        '
        'tsbFindIncluded
        '
        Me.tsbFindIncluded.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbFindIncluded.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFindIncluded.Name = "tsbFindIncluded"
        Me.tsbFindIncluded.Size = New System.Drawing.Size(60, 21)
        Me.tsbFindIncluded.Text = "Find Text:"
        '
        'tscTargetIncluded
        '
        Me.tscTargetIncluded.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tscTargetIncluded.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.tscTargetIncluded.AutoSize = False
        Me.tscTargetIncluded.DropDownWidth = 240
        Me.tscTargetIncluded.Name = "tscTargetIncluded"
        Me.tscTargetIncluded.Size = New System.Drawing.Size(150, 21)
        '
        'pnlIncludedInner
        '
        Me.pnlIncludedInner.BackColor = System.Drawing.Color.White
        Me.pnlIncludedInner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlIncludedInner.Controls.Add(Me.lvwIncluded)
        Me.pnlIncludedInner.Location = New System.Drawing.Point(5, 24)
        Me.pnlIncludedInner.Name = "pnlIncludedInner"
        Me.pnlIncludedInner.Size = New System.Drawing.Size(190, 141)
        Me.pnlIncludedInner.TabIndex = 43
        '
        'lvwIncluded
        '
        Me.lvwIncluded.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.lvwIncluded.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwIncluded.FullRowSelect = True
        Me.lvwIncluded.GridLines = True
        Me.lvwIncluded.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwIncluded.HideSelection = False
        Me.lvwIncluded.Location = New System.Drawing.Point(0, 0)
        Me.lvwIncluded.Name = "lvwIncluded"
        Me.lvwIncluded.Size = New System.Drawing.Size(188, 139)
        Me.lvwIncluded.TabIndex = 1
        Me.lvwIncluded.UseCompatibleStateImageBehavior = False
        Me.lvwIncluded.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Width = 160
        '
        'lblIncludedHeader
        '
        Me.lblIncludedHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblIncludedHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblIncludedHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIncludedHeader.ForeColor = System.Drawing.Color.White
        Me.lblIncludedHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblIncludedHeader.Name = "lblIncludedHeader"
        Me.lblIncludedHeader.Size = New System.Drawing.Size(198, 20)
        Me.lblIncludedHeader.TabIndex = 41
        Me.lblIncludedHeader.Text = "Sites Included in"
        Me.lblIncludedHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlAvailable
        '
        Me.pnlAvailable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAvailable.Controls.Add(Me.pnlAvailableInner)
        Me.pnlAvailable.Controls.Add(Me.tsFindText)
        Me.pnlAvailable.Controls.Add(Me.lblAvailableHeader)
        Me.pnlAvailable.Location = New System.Drawing.Point(4, 28)
        Me.pnlAvailable.Name = "pnlAvailable"
        Me.pnlAvailable.Size = New System.Drawing.Size(200, 200)
        Me.pnlAvailable.TabIndex = 0
        '
        'pnlAvailableInner
        '
        Me.pnlAvailableInner.BackColor = System.Drawing.Color.White
        Me.pnlAvailableInner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAvailableInner.Controls.Add(Me.lvwAvailable)
        Me.pnlAvailableInner.Location = New System.Drawing.Point(2, 23)
        Me.pnlAvailableInner.Name = "pnlAvailableInner"
        Me.pnlAvailableInner.Size = New System.Drawing.Size(190, 141)
        Me.pnlAvailableInner.TabIndex = 43
        '
        'lvwAvailable
        '
        Me.lvwAvailable.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvwAvailable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAvailable.FullRowSelect = True
        Me.lvwAvailable.GridLines = True
        Me.lvwAvailable.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwAvailable.HideSelection = False
        Me.lvwAvailable.Location = New System.Drawing.Point(0, 0)
        Me.lvwAvailable.Name = "lvwAvailable"
        Me.lvwAvailable.Size = New System.Drawing.Size(188, 139)
        Me.lvwAvailable.TabIndex = 0
        Me.lvwAvailable.UseCompatibleStateImageBehavior = False
        Me.lvwAvailable.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Width = 160
        '
        'tsFindText
        '
        Me.tsFindText.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tsFindText.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsFindText.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbFindAvailable, Me.tscTargetAvail})
        Me.tsFindText.Location = New System.Drawing.Point(0, 173)
        Me.tsFindText.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.tsFindText.Name = "tsFindText"
        Me.tsFindText.Size = New System.Drawing.Size(198, 25)
        Me.tsFindText.TabIndex = 42
        Me.tsFindText.Text = "ToolStrip1"
        '
        'tsbFindAvailable
        '
        Me.tsbFindAvailable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbFindAvailable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbFindAvailable.Name = "tsbFindAvailable"
        Me.tsbFindAvailable.Size = New System.Drawing.Size(60, 22)
        Me.tsbFindAvailable.Text = "Find Text:"
        '
        'tscTargetAvail
        '
        Me.tscTargetAvail.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tscTargetAvail.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.tscTargetAvail.AutoSize = False
        Me.tscTargetAvail.DropDownWidth = 240
        Me.tscTargetAvail.Name = "tscTargetAvail"
        Me.tscTargetAvail.Size = New System.Drawing.Size(150, 21)
        '
        'lblAvailableHeader
        '
        Me.lblAvailableHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblAvailableHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblAvailableHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAvailableHeader.ForeColor = System.Drawing.Color.White
        Me.lblAvailableHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblAvailableHeader.Name = "lblAvailableHeader"
        Me.lblAvailableHeader.Size = New System.Drawing.Size(198, 20)
        Me.lblAvailableHeader.TabIndex = 41
        Me.lblAvailableHeader.Text = "Sites Available in "
        Me.lblAvailableHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlAddRemove
        '
        Me.pnlAddRemove.Controls.Add(Me.btnAddProvider)
        Me.pnlAddRemove.Controls.Add(Me.btnRemoveProvider)
        Me.pnlAddRemove.Location = New System.Drawing.Point(204, 28)
        Me.pnlAddRemove.Name = "pnlAddRemove"
        Me.pnlAddRemove.Size = New System.Drawing.Size(98, 150)
        Me.pnlAddRemove.TabIndex = 10
        '
        'btnAddProvider
        '
        Me.btnAddProvider.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnAddProvider.Location = New System.Drawing.Point(22, 65)
        Me.btnAddProvider.Name = "btnAddProvider"
        Me.btnAddProvider.Size = New System.Drawing.Size(54, 26)
        Me.btnAddProvider.TabIndex = 1
        Me.btnAddProvider.Text = "è"
        Me.btnAddProvider.UseVisualStyleBackColor = True
        '
        'btnRemoveProvider
        '
        Me.btnRemoveProvider.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnRemoveProvider.Location = New System.Drawing.Point(22, 108)
        Me.btnRemoveProvider.Name = "btnRemoveProvider"
        Me.btnRemoveProvider.Size = New System.Drawing.Size(54, 26)
        Me.btnRemoveProvider.TabIndex = 2
        Me.btnRemoveProvider.Text = "ç"
        Me.btnRemoveProvider.UseVisualStyleBackColor = True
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
        'tsMain
        '
        Me.tsMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslFilter, Me.tscOwner, Me.tslCategories, Me.tscCategories, Me.tslGroups, Me.tscGroups})
        Me.tsMain.Location = New System.Drawing.Point(0, 0)
        Me.tsMain.Margin = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.tsMain.Name = "tsMain"
        Me.tsMain.Size = New System.Drawing.Size(759, 25)
        Me.tsMain.TabIndex = 14
        Me.tsMain.Text = "ToolStrip1"
        '
        'tslFilter
        '
        Me.tslFilter.Name = "tslFilter"
        Me.tslFilter.Size = New System.Drawing.Size(116, 22)
        Me.tslFilter.Text = "  Show Source Groups:"
        '
        'tscOwner
        '
        Me.tscOwner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscOwner.Items.AddRange(New Object() {"All", "Base", "My"})
        Me.tscOwner.Name = "tscOwner"
        Me.tscOwner.Size = New System.Drawing.Size(80, 25)
        '
        'tslCategories
        '
        Me.tslCategories.Name = "tslCategories"
        Me.tslCategories.Size = New System.Drawing.Size(65, 22)
        Me.tslCategories.Text = "  Categories"
        '
        'tscCategories
        '
        Me.tscCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscCategories.Name = "tscCategories"
        Me.tscCategories.Size = New System.Drawing.Size(200, 25)
        '
        'tslGroups
        '
        Me.tslGroups.Name = "tslGroups"
        Me.tslGroups.Size = New System.Drawing.Size(47, 22)
        Me.tslGroups.Text = "  Groups"
        '
        'tscGroups
        '
        Me.tscGroups.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tscGroups.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.tscGroups.AutoSize = False
        Me.tscGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscGroups.DropDownWidth = 240
        Me.tscGroups.Name = "tscGroups"
        Me.tscGroups.Size = New System.Drawing.Size(220, 21)
        Me.tscGroups.Sorted = True
        '
        'tmrTopMostEnd
        '
        Me.tmrTopMostEnd.Interval = 1000
        '
        'btnFind
        '
        Me.btnFind.BackgroundImage = CType(resources.GetObject("btnFind.BackgroundImage"), System.Drawing.Image)
        Me.btnFind.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFind.Location = New System.Drawing.Point(529, 21)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(73, 27)
        Me.btnFind.TabIndex = 12
        Me.btnFind.Text = "Find"
        Me.btnFind.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'frmSearchGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(759, 289)
        Me.Controls.Add(Me.tsMain)
        Me.Controls.Add(Me.pnlAddRemove)
        Me.Controls.Add(Me.pnlCommands)
        Me.Controls.Add(Me.pnlAvailable)
        Me.Controls.Add(Me.pnlIncluded)
        Me.MinimumSize = New System.Drawing.Size(685, 300)
        Me.Name = "frmSearchGroup"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Edit Search Group"
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlCommands.PerformLayout()
        Me.pnlCommandsRight.ResumeLayout(False)
        Me.pnlIncluded.ResumeLayout(False)
        Me.pnlFindIncluded.ResumeLayout(False)
        Me.pnlFindIncluded.PerformLayout()
        Me.tsFindIncluded.ResumeLayout(False)
        Me.tsFindIncluded.PerformLayout()
        Me.pnlIncludedInner.ResumeLayout(False)
        Me.pnlAvailable.ResumeLayout(False)
        Me.pnlAvailable.PerformLayout()
        Me.pnlAvailableInner.ResumeLayout(False)
        Me.tsFindText.ResumeLayout(False)
        Me.tsFindText.PerformLayout()
        Me.pnlAddRemove.ResumeLayout(False)
        Me.cmsTargets.ResumeLayout(False)
        Me.tsMain.ResumeLayout(False)
        Me.tsMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents pnlCommandsRight As System.Windows.Forms.Panel
    Friend WithEvents pnlIncluded As System.Windows.Forms.Panel
    Friend WithEvents lblIncludedHeader As System.Windows.Forms.Label
    Friend WithEvents pnlAvailable As System.Windows.Forms.Panel
    Friend WithEvents lblAvailableHeader As System.Windows.Forms.Label
    Friend WithEvents pnlAddRemove As System.Windows.Forms.Panel
    Friend WithEvents btnAddProvider As System.Windows.Forms.Button
    Friend WithEvents btnRemoveProvider As System.Windows.Forms.Button
    Friend WithEvents cboTarget As System.Windows.Forms.ComboBox
    Friend WithEvents cmsTargets As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmRemoveTarget As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClearTargets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEditTargets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsFindText As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbFindAvailable As System.Windows.Forms.ToolStripButton
    Friend WithEvents tscTargetAvail As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tslFilter As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tscOwner As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscCategories As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscGroups As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tslCategories As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tslGroups As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tmrTopMostEnd As System.Windows.Forms.Timer
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents pnlAvailableInner As System.Windows.Forms.Panel
    Friend WithEvents lvwAvailable As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlIncludedInner As System.Windows.Forms.Panel
    Friend WithEvents lvwIncluded As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlFindIncluded As System.Windows.Forms.Panel
    Friend WithEvents tsFindIncluded As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbFindIncluded As System.Windows.Forms.ToolStripButton
    Friend WithEvents tscTargetIncluded As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblSearchGroup As System.Windows.Forms.Label
End Class
