<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditEntries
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
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.pnlEntries = New System.Windows.Forms.Panel
        Me.lstEntries = New System.Windows.Forms.ListBox
        Me.pnlCommands.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlEntries.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCommands
        '
        Me.pnlCommands.BackColor = System.Drawing.Color.LightYellow
        Me.pnlCommands.Controls.Add(Me.Panel2)
        Me.pnlCommands.Controls.Add(Me.Label1)
        Me.pnlCommands.Controls.Add(Me.btnClear)
        Me.pnlCommands.Controls.Add(Me.btnRemove)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 234)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(452, 32)
        Me.pnlCommands.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(302, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(150, 31)
        Me.Panel2.TabIndex = 4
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
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(452, 1)
        Me.Label1.TabIndex = 3
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(118, 6)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(84, 22)
        Me.btnClear.TabIndex = 1
        Me.btnClear.Text = "Remove All"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(4, 6)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(103, 22)
        Me.btnRemove.TabIndex = 0
        Me.btnRemove.Text = "Remove Selected"
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'pnlEntries
        '
        Me.pnlEntries.BackColor = System.Drawing.Color.White
        Me.pnlEntries.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlEntries.Controls.Add(Me.lstEntries)
        Me.pnlEntries.Location = New System.Drawing.Point(4, 4)
        Me.pnlEntries.Name = "pnlEntries"
        Me.pnlEntries.Size = New System.Drawing.Size(444, 224)
        Me.pnlEntries.TabIndex = 3
        '
        'lstEntries
        '
        Me.lstEntries.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstEntries.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstEntries.FormattingEnabled = True
        Me.lstEntries.Location = New System.Drawing.Point(0, 0)
        Me.lstEntries.Name = "lstEntries"
        Me.lstEntries.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstEntries.Size = New System.Drawing.Size(442, 221)
        Me.lstEntries.Sorted = True
        Me.lstEntries.TabIndex = 3
        '
        'frmEditEntries
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(452, 266)
        Me.Controls.Add(Me.pnlEntries)
        Me.Controls.Add(Me.pnlCommands)
        Me.MinimumSize = New System.Drawing.Size(360, 200)
        Me.Name = "frmEditEntries"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Search Target List"
        Me.pnlCommands.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pnlEntries.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents pnlEntries As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstEntries As System.Windows.Forms.ListBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button

End Class
