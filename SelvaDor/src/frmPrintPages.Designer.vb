<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintPages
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
        Me.pnlCommandsRight = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.updFirst = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.updLast = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlCommands.SuspendLayout()
        Me.pnlCommandsRight.SuspendLayout()
        CType(Me.updFirst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updLast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.pnlCommandsRight)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 80)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(218, 33)
        Me.pnlCommands.TabIndex = 2
        '
        'pnlCommandsRight
        '
        Me.pnlCommandsRight.Controls.Add(Me.btnCancel)
        Me.pnlCommandsRight.Controls.Add(Me.btnOK)
        Me.pnlCommandsRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCommandsRight.Location = New System.Drawing.Point(77, 0)
        Me.pnlCommandsRight.Name = "pnlCommandsRight"
        Me.pnlCommandsRight.Size = New System.Drawing.Size(141, 33)
        Me.pnlCommandsRight.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(77, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(54, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(8, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(54, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'updFirst
        '
        Me.updFirst.Location = New System.Drawing.Point(76, 14)
        Me.updFirst.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.updFirst.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updFirst.Name = "updFirst"
        Me.updFirst.Size = New System.Drawing.Size(120, 20)
        Me.updFirst.TabIndex = 0
        Me.updFirst.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "First Page"
        '
        'updLast
        '
        Me.updLast.Location = New System.Drawing.Point(76, 47)
        Me.updLast.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.updLast.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updLast.Name = "updLast"
        Me.updLast.Size = New System.Drawing.Size(120, 20)
        Me.updLast.TabIndex = 1
        Me.updLast.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Last Page"
        '
        'frmPrintPages
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(218, 113)
        Me.ControlBox = False
        Me.Controls.Add(Me.updLast)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pnlCommands)
        Me.Controls.Add(Me.updFirst)
        Me.Controls.Add(Me.Label1)
        Me.MaximumSize = New System.Drawing.Size(226, 147)
        Me.MinimumSize = New System.Drawing.Size(226, 147)
        Me.Name = "frmPrintPages"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Scrapbook Pages"
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlCommandsRight.ResumeLayout(False)
        CType(Me.updFirst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updLast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents pnlCommandsRight As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents updFirst As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents updLast As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
