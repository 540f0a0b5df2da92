<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickList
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
        Me.lvwGroups = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lblLine3 = New System.Windows.Forms.Label
        Me.pnlProviders = New System.Windows.Forms.Panel
        Me.pnlGroupCommands = New System.Windows.Forms.Panel
        Me.pnlCategories = New System.Windows.Forms.Panel
        Me.tsCategories = New System.Windows.Forms.ToolStrip
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.tscCategories = New System.Windows.Forms.ToolStripComboBox
        Me.pnlAddSelected = New System.Windows.Forms.Panel
        Me.btnAdd = New System.Windows.Forms.Button
        Me.lblLine1 = New System.Windows.Forms.Label
        Me.lblListHeader = New System.Windows.Forms.Label
        Me.pnlQuickList = New System.Windows.Forms.Panel
        Me.pnlQuickListShift = New System.Windows.Forms.Panel
        Me.btnShiftDown = New System.Windows.Forms.Button
        Me.btnShiftUp = New System.Windows.Forms.Button
        Me.pnlQuickListInner = New System.Windows.Forms.Panel
        Me.lstQuickList = New System.Windows.Forms.ListBox
        Me.pnlQuickListCommands = New System.Windows.Forms.Panel
        Me.lblLine2 = New System.Windows.Forms.Label
        Me.btnRemoveAll = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.lblQuickLiskHeader = New System.Windows.Forms.Label
        Me.pnlBottom.SuspendLayout()
        Me.pnlCommands.SuspendLayout()
        Me.pnlProviders.SuspendLayout()
        Me.pnlGroupCommands.SuspendLayout()
        Me.pnlCategories.SuspendLayout()
        Me.tsCategories.SuspendLayout()
        Me.pnlAddSelected.SuspendLayout()
        Me.pnlQuickList.SuspendLayout()
        Me.pnlQuickListShift.SuspendLayout()
        Me.pnlQuickListInner.SuspendLayout()
        Me.pnlQuickListCommands.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwGroups
        '
        Me.lvwGroups.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwGroups.FullRowSelect = True
        Me.lvwGroups.GridLines = True
        Me.lvwGroups.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwGroups.HideSelection = False
        Me.lvwGroups.Location = New System.Drawing.Point(4, 26)
        Me.lvwGroups.Name = "lvwGroups"
        Me.lvwGroups.Size = New System.Drawing.Size(422, 238)
        Me.lvwGroups.TabIndex = 0
        Me.lvwGroups.UseCompatibleStateImageBehavior = False
        Me.lvwGroups.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 200
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pnlCommands)
        Me.pnlBottom.Controls.Add(Me.lblLine3)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 311)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(710, 33)
        Me.pnlBottom.TabIndex = 2
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.btnCancel)
        Me.pnlCommands.Controls.Add(Me.btnOK)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCommands.Location = New System.Drawing.Point(566, 1)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(144, 32)
        Me.pnlCommands.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(81, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(54, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(18, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(54, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lblLine3
        '
        Me.lblLine3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLine3.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLine3.Location = New System.Drawing.Point(0, 0)
        Me.lblLine3.Name = "lblLine3"
        Me.lblLine3.Size = New System.Drawing.Size(710, 1)
        Me.lblLine3.TabIndex = 0
        '
        'pnlProviders
        '
        Me.pnlProviders.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlProviders.Controls.Add(Me.pnlGroupCommands)
        Me.pnlProviders.Controls.Add(Me.lvwGroups)
        Me.pnlProviders.Controls.Add(Me.lblListHeader)
        Me.pnlProviders.Location = New System.Drawing.Point(4, 4)
        Me.pnlProviders.Name = "pnlProviders"
        Me.pnlProviders.Size = New System.Drawing.Size(432, 302)
        Me.pnlProviders.TabIndex = 0
        '
        'pnlGroupCommands
        '
        Me.pnlGroupCommands.Controls.Add(Me.pnlCategories)
        Me.pnlGroupCommands.Controls.Add(Me.pnlAddSelected)
        Me.pnlGroupCommands.Controls.Add(Me.lblLine1)
        Me.pnlGroupCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlGroupCommands.Location = New System.Drawing.Point(0, 269)
        Me.pnlGroupCommands.Name = "pnlGroupCommands"
        Me.pnlGroupCommands.Size = New System.Drawing.Size(430, 31)
        Me.pnlGroupCommands.TabIndex = 1
        '
        'pnlCategories
        '
        Me.pnlCategories.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCategories.Controls.Add(Me.tsCategories)
        Me.pnlCategories.Location = New System.Drawing.Point(4, 4)
        Me.pnlCategories.Name = "pnlCategories"
        Me.pnlCategories.Size = New System.Drawing.Size(262, 23)
        Me.pnlCategories.TabIndex = 5
        '
        'tsCategories
        '
        Me.tsCategories.AutoSize = False
        Me.tsCategories.BackgroundImage = My.Resources.Resources.blank
        Me.tsCategories.Dock = System.Windows.Forms.DockStyle.None
        Me.tsCategories.GripMargin = New System.Windows.Forms.Padding(0, 0, -2, 0)
        Me.tsCategories.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsCategories.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.tscCategories})
        Me.tsCategories.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tsCategories.Location = New System.Drawing.Point(0, -4)
        Me.tsCategories.Name = "tsCategories"
        Me.tsCategories.Size = New System.Drawing.Size(260, 30)
        Me.tsCategories.TabIndex = 49
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(63, 28)
        Me.ToolStripLabel1.Text = "Categories:"
        '
        'tscCategories
        '
        Me.tscCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscCategories.Name = "tscCategories"
        Me.tscCategories.Size = New System.Drawing.Size(190, 30)
        '
        'pnlAddSelected
        '
        Me.pnlAddSelected.Controls.Add(Me.btnAdd)
        Me.pnlAddSelected.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlAddSelected.Location = New System.Drawing.Point(320, 1)
        Me.pnlAddSelected.Name = "pnlAddSelected"
        Me.pnlAddSelected.Size = New System.Drawing.Size(110, 30)
        Me.pnlAddSelected.TabIndex = 48
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(6, 4)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(100, 22)
        Me.btnAdd.TabIndex = 3
        Me.btnAdd.Text = "Add Selected"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'lblLine1
        '
        Me.lblLine1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLine1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLine1.Location = New System.Drawing.Point(0, 0)
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(430, 1)
        Me.lblLine1.TabIndex = 47
        '
        'lblListHeader
        '
        Me.lblListHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblListHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblListHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblListHeader.ForeColor = System.Drawing.Color.White
        Me.lblListHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblListHeader.Name = "lblListHeader"
        Me.lblListHeader.Size = New System.Drawing.Size(430, 20)
        Me.lblListHeader.TabIndex = 41
        Me.lblListHeader.Text = "Available Search Groups"
        Me.lblListHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlQuickList
        '
        Me.pnlQuickList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlQuickList.Controls.Add(Me.pnlQuickListShift)
        Me.pnlQuickList.Controls.Add(Me.pnlQuickListInner)
        Me.pnlQuickList.Controls.Add(Me.pnlQuickListCommands)
        Me.pnlQuickList.Controls.Add(Me.lblQuickLiskHeader)
        Me.pnlQuickList.Location = New System.Drawing.Point(442, 4)
        Me.pnlQuickList.Name = "pnlQuickList"
        Me.pnlQuickList.Size = New System.Drawing.Size(264, 302)
        Me.pnlQuickList.TabIndex = 1
        '
        'pnlQuickListShift
        '
        Me.pnlQuickListShift.Controls.Add(Me.btnShiftDown)
        Me.pnlQuickListShift.Controls.Add(Me.btnShiftUp)
        Me.pnlQuickListShift.Location = New System.Drawing.Point(228, 110)
        Me.pnlQuickListShift.Name = "pnlQuickListShift"
        Me.pnlQuickListShift.Size = New System.Drawing.Size(33, 70)
        Me.pnlQuickListShift.TabIndex = 42
        '
        'btnShiftDown
        '
        Me.btnShiftDown.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnShiftDown.Location = New System.Drawing.Point(4, 42)
        Me.btnShiftDown.Name = "btnShiftDown"
        Me.btnShiftDown.Padding = New System.Windows.Forms.Padding(2, 4, 0, 0)
        Me.btnShiftDown.Size = New System.Drawing.Size(24, 29)
        Me.btnShiftDown.TabIndex = 2
        Me.btnShiftDown.Text = "ê"
        Me.btnShiftDown.UseVisualStyleBackColor = True
        '
        'btnShiftUp
        '
        Me.btnShiftUp.Font = New System.Drawing.Font("Wingdings", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btnShiftUp.Location = New System.Drawing.Point(4, 0)
        Me.btnShiftUp.Name = "btnShiftUp"
        Me.btnShiftUp.Padding = New System.Windows.Forms.Padding(2, 0, 0, 4)
        Me.btnShiftUp.Size = New System.Drawing.Size(24, 29)
        Me.btnShiftUp.TabIndex = 1
        Me.btnShiftUp.Text = "é"
        Me.btnShiftUp.UseVisualStyleBackColor = True
        '
        'pnlQuickListInner
        '
        Me.pnlQuickListInner.BackColor = System.Drawing.Color.White
        Me.pnlQuickListInner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlQuickListInner.Controls.Add(Me.lstQuickList)
        Me.pnlQuickListInner.Location = New System.Drawing.Point(4, 26)
        Me.pnlQuickListInner.Name = "pnlQuickListInner"
        Me.pnlQuickListInner.Size = New System.Drawing.Size(223, 238)
        Me.pnlQuickListInner.TabIndex = 0
        '
        'lstQuickList
        '
        Me.lstQuickList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstQuickList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstQuickList.FormattingEnabled = True
        Me.lstQuickList.Location = New System.Drawing.Point(0, 0)
        Me.lstQuickList.Name = "lstQuickList"
        Me.lstQuickList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstQuickList.Size = New System.Drawing.Size(221, 234)
        Me.lstQuickList.TabIndex = 0
        '
        'pnlQuickListCommands
        '
        Me.pnlQuickListCommands.Controls.Add(Me.lblLine2)
        Me.pnlQuickListCommands.Controls.Add(Me.btnRemoveAll)
        Me.pnlQuickListCommands.Controls.Add(Me.btnRemove)
        Me.pnlQuickListCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlQuickListCommands.Location = New System.Drawing.Point(0, 269)
        Me.pnlQuickListCommands.Name = "pnlQuickListCommands"
        Me.pnlQuickListCommands.Size = New System.Drawing.Size(262, 31)
        Me.pnlQuickListCommands.TabIndex = 1
        '
        'lblLine2
        '
        Me.lblLine2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLine2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLine2.Location = New System.Drawing.Point(0, 0)
        Me.lblLine2.Name = "lblLine2"
        Me.lblLine2.Size = New System.Drawing.Size(262, 1)
        Me.lblLine2.TabIndex = 2
        '
        'btnRemoveAll
        '
        Me.btnRemoveAll.Location = New System.Drawing.Point(157, 4)
        Me.btnRemoveAll.Name = "btnRemoveAll"
        Me.btnRemoveAll.Size = New System.Drawing.Size(100, 22)
        Me.btnRemoveAll.TabIndex = 1
        Me.btnRemoveAll.Text = "Remove All"
        Me.btnRemoveAll.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(5, 4)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(100, 22)
        Me.btnRemove.TabIndex = 0
        Me.btnRemove.Text = "Remove Selected"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'lblQuickLiskHeader
        '
        Me.lblQuickLiskHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblQuickLiskHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblQuickLiskHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuickLiskHeader.ForeColor = System.Drawing.Color.White
        Me.lblQuickLiskHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblQuickLiskHeader.Name = "lblQuickLiskHeader"
        Me.lblQuickLiskHeader.Size = New System.Drawing.Size(262, 20)
        Me.lblQuickLiskHeader.TabIndex = 41
        Me.lblQuickLiskHeader.Text = "QuickList Entries"
        Me.lblQuickLiskHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmQuickList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.ClientSize = New System.Drawing.Size(710, 344)
        Me.Controls.Add(Me.pnlQuickList)
        Me.Controls.Add(Me.pnlProviders)
        Me.Controls.Add(Me.pnlBottom)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(718, 240)
        Me.Name = "frmQuickList"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Manage QuickList Entries"
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlProviders.ResumeLayout(False)
        Me.pnlGroupCommands.ResumeLayout(False)
        Me.pnlCategories.ResumeLayout(False)
        Me.tsCategories.ResumeLayout(False)
        Me.tsCategories.PerformLayout()
        Me.pnlAddSelected.ResumeLayout(False)
        Me.pnlQuickList.ResumeLayout(False)
        Me.pnlQuickListShift.ResumeLayout(False)
        Me.pnlQuickListInner.ResumeLayout(False)
        Me.pnlQuickListCommands.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwGroups As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlProviders As System.Windows.Forms.Panel
    Friend WithEvents lblListHeader As System.Windows.Forms.Label
    Friend WithEvents pnlGroupCommands As System.Windows.Forms.Panel
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents pnlQuickList As System.Windows.Forms.Panel
    Friend WithEvents pnlQuickListCommands As System.Windows.Forms.Panel
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents lblQuickLiskHeader As System.Windows.Forms.Label
    Friend WithEvents pnlQuickListInner As System.Windows.Forms.Panel
    Friend WithEvents lstQuickList As System.Windows.Forms.ListBox
    Friend WithEvents btnRemoveAll As System.Windows.Forms.Button
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblLine3 As System.Windows.Forms.Label
    Friend WithEvents lblLine1 As System.Windows.Forms.Label
    Friend WithEvents lblLine2 As System.Windows.Forms.Label
    Friend WithEvents pnlQuickListShift As System.Windows.Forms.Panel
    Friend WithEvents btnShiftUp As System.Windows.Forms.Button
    Friend WithEvents btnShiftDown As System.Windows.Forms.Button
    Friend WithEvents pnlAddSelected As System.Windows.Forms.Panel
    Friend WithEvents tsCategories As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents pnlCategories As System.Windows.Forms.Panel
    Friend WithEvents tscCategories As System.Windows.Forms.ToolStripComboBox
End Class
