<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFind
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
        Me.lblName = New System.Windows.Forms.Label
        Me.btnFindNext = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.chkMatchCase = New System.Windows.Forms.CheckBox
        Me.chkWholeWord = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnFindFirst = New System.Windows.Forms.Button
        Me.cboTarget = New System.Windows.Forms.ComboBox
        Me.cmsTargets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmRemoveTarget = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmClearTargets = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEditTargets = New System.Windows.Forms.ToolStripMenuItem
        Me.cboWhere = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlCommands.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.cmsTargets.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(8, 9)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(34, 16)
        Me.lblName.TabIndex = 7
        Me.lblName.Text = "Find"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnFindNext
        '
        Me.btnFindNext.Location = New System.Drawing.Point(83, 5)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Size = New System.Drawing.Size(70, 22)
        Me.btnFindNext.TabIndex = 1
        Me.btnFindNext.Text = "Find Next"
        Me.btnFindNext.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnClose.Location = New System.Drawing.Point(163, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(70, 22)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.chkMatchCase)
        Me.pnlCommands.Controls.Add(Me.chkWholeWord)
        Me.pnlCommands.Controls.Add(Me.Panel2)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 68)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(483, 33)
        Me.pnlCommands.TabIndex = 2
        '
        'chkMatchCase
        '
        Me.chkMatchCase.AutoSize = True
        Me.chkMatchCase.Location = New System.Drawing.Point(115, 7)
        Me.chkMatchCase.Name = "chkMatchCase"
        Me.chkMatchCase.Size = New System.Drawing.Size(83, 17)
        Me.chkMatchCase.TabIndex = 1
        Me.chkMatchCase.Text = "Match &Case"
        Me.chkMatchCase.UseVisualStyleBackColor = True
        '
        'chkWholeWord
        '
        Me.chkWholeWord.AutoSize = True
        Me.chkWholeWord.Location = New System.Drawing.Point(13, 7)
        Me.chkWholeWord.Name = "chkWholeWord"
        Me.chkWholeWord.Size = New System.Drawing.Size(86, 17)
        Me.chkWholeWord.TabIndex = 0
        Me.chkWholeWord.Text = "&Whole Word"
        Me.chkWholeWord.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnFindFirst)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Controls.Add(Me.btnFindNext)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(241, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(242, 33)
        Me.Panel2.TabIndex = 0
        '
        'btnFindFirst
        '
        Me.btnFindFirst.Location = New System.Drawing.Point(3, 5)
        Me.btnFindFirst.Name = "btnFindFirst"
        Me.btnFindFirst.Size = New System.Drawing.Size(70, 22)
        Me.btnFindFirst.TabIndex = 0
        Me.btnFindFirst.Text = "Find First"
        Me.btnFindFirst.UseVisualStyleBackColor = True
        '
        'cboTarget
        '
        Me.cboTarget.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboTarget.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboTarget.ContextMenuStrip = Me.cmsTargets
        Me.cboTarget.FormattingEnabled = True
        Me.cboTarget.Location = New System.Drawing.Point(42, 6)
        Me.cboTarget.Name = "cboTarget"
        Me.cboTarget.Size = New System.Drawing.Size(429, 21)
        Me.cboTarget.Sorted = True
        Me.cboTarget.TabIndex = 0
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
        'cboWhere
        '
        Me.cboWhere.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWhere.FormattingEnabled = True
        Me.cboWhere.Items.AddRange(New Object() {"Current Page", "Current Book", "All Books"})
        Me.cboWhere.Location = New System.Drawing.Point(42, 36)
        Me.cboWhere.Name = "cboWhere"
        Me.cboWhere.Size = New System.Drawing.Size(429, 21)
        Me.cboWhere.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "In"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmFind
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(483, 101)
        Me.Controls.Add(Me.cboWhere)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboTarget)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.pnlCommands)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.KeyPreview = True
        Me.MaximumSize = New System.Drawing.Size(491, 127)
        Me.MinimumSize = New System.Drawing.Size(491, 127)
        Me.Name = "frmFind"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Find Text"
        Me.TopMost = True
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlCommands.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.cmsTargets.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents btnFindNext As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cboTarget As System.Windows.Forms.ComboBox
    Friend WithEvents btnFindFirst As System.Windows.Forms.Button
    Friend WithEvents chkMatchCase As System.Windows.Forms.CheckBox
    Friend WithEvents chkWholeWord As System.Windows.Forms.CheckBox
    Friend WithEvents cmsTargets As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmRemoveTarget As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClearTargets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEditTargets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboWhere As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
