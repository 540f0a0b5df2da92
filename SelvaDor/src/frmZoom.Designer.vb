<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZoom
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
        Me.updPercent = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlCommands = New System.Windows.Forms.Panel()
        Me.pnlCommandsRight = New System.Windows.Forms.Panel()
        CType(Me.updPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCommands.SuspendLayout()
        Me.pnlCommandsRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'updPercent
        '
        Me.updPercent.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.updPercent.Location = New System.Drawing.Point(114, 20)
        Me.updPercent.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.updPercent.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.updPercent.Name = "updPercent"
        Me.updPercent.Size = New System.Drawing.Size(120, 20)
        Me.updPercent.TabIndex = 0
        Me.updPercent.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Zoom Percentage"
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
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.pnlCommandsRight)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 51)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(250, 33)
        Me.pnlCommands.TabIndex = 1
        '
        'pnlCommandsRight
        '
        Me.pnlCommandsRight.Controls.Add(Me.btnCancel)
        Me.pnlCommandsRight.Controls.Add(Me.btnOK)
        Me.pnlCommandsRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCommandsRight.Location = New System.Drawing.Point(109, 0)
        Me.pnlCommandsRight.Name = "pnlCommandsRight"
        Me.pnlCommandsRight.Size = New System.Drawing.Size(141, 33)
        Me.pnlCommandsRight.TabIndex = 0
        '
        'frmZoom
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(250, 84)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlCommands)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.updPercent)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(256, 116)
        Me.MinimumSize = New System.Drawing.Size(256, 116)
        Me.Name = "frmZoom"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Custom Zoom Level"
        CType(Me.updPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlCommandsRight.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents updPercent As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents pnlCommandsRight As System.Windows.Forms.Panel
End Class
