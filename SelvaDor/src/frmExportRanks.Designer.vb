<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportRanks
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
        Me.btnExport = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboFormat = New System.Windows.Forms.ComboBox
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.chkFirstOnly = New System.Windows.Forms.CheckBox
        Me.chkHeader = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.btnSetFile = New System.Windows.Forms.Button
        Me.chkAppend = New System.Windows.Forms.CheckBox
        Me.pnlCommands.SuspendLayout()
        Me.pnlCommandsRight.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.pnlCommandsRight)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 126)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(530, 33)
        Me.pnlCommands.TabIndex = 6
        '
        'pnlCommandsRight
        '
        Me.pnlCommandsRight.Controls.Add(Me.btnExport)
        Me.pnlCommandsRight.Controls.Add(Me.btnClose)
        Me.pnlCommandsRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCommandsRight.Location = New System.Drawing.Point(345, 0)
        Me.pnlCommandsRight.Name = "pnlCommandsRight"
        Me.pnlCommandsRight.Size = New System.Drawing.Size(185, 33)
        Me.pnlCommandsRight.TabIndex = 0
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(14, 7)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(75, 23)
        Me.btnExport.TabIndex = 0
        Me.btnExport.Text = "Export"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(104, 7)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Format"
        '
        'cboFormat
        '
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.FormattingEnabled = True
        Me.cboFormat.Items.AddRange(New Object() {"CSV", "Text", "XML"})
        Me.cboFormat.Location = New System.Drawing.Point(56, 36)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(167, 21)
        Me.cboFormat.TabIndex = 0
        '
        'chkFirstOnly
        '
        Me.chkFirstOnly.AutoSize = True
        Me.chkFirstOnly.Location = New System.Drawing.Point(273, 38)
        Me.chkFirstOnly.Name = "chkFirstOnly"
        Me.chkFirstOnly.Size = New System.Drawing.Size(145, 17)
        Me.chkFirstOnly.TabIndex = 1
        Me.chkFirstOnly.Text = "Show Highest Rank Only"
        Me.chkFirstOnly.UseVisualStyleBackColor = True
        '
        'chkHeader
        '
        Me.chkHeader.AutoSize = True
        Me.chkHeader.Location = New System.Drawing.Point(273, 16)
        Me.chkHeader.Name = "chkHeader"
        Me.chkHeader.Size = New System.Drawing.Size(122, 17)
        Me.chkHeader.TabIndex = 0
        Me.chkHeader.Text = "Include Header Line"
        Me.chkHeader.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(23, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "File"
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(37, 92)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(455, 20)
        Me.txtFile.TabIndex = 1
        '
        'btnSetFile
        '
        Me.btnSetFile.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSetFile.Location = New System.Drawing.Point(496, 91)
        Me.btnSetFile.Name = "btnSetFile"
        Me.btnSetFile.Size = New System.Drawing.Size(24, 21)
        Me.btnSetFile.TabIndex = 2
        Me.btnSetFile.Text = "..."
        Me.btnSetFile.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.btnSetFile.UseVisualStyleBackColor = True
        '
        'chkAppend
        '
        Me.chkAppend.AutoSize = True
        Me.chkAppend.Location = New System.Drawing.Point(273, 60)
        Me.chkAppend.Name = "chkAppend"
        Me.chkAppend.Size = New System.Drawing.Size(159, 17)
        Me.chkAppend.TabIndex = 4
        Me.chkAppend.Text = "Append Results If File Exists"
        Me.chkAppend.UseVisualStyleBackColor = True
        '
        'frmExportRanks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(530, 159)
        Me.Controls.Add(Me.chkAppend)
        Me.Controls.Add(Me.btnSetFile)
        Me.Controls.Add(Me.chkFirstOnly)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.chkHeader)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboFormat)
        Me.Controls.Add(Me.pnlCommands)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.Name = "frmExportRanks"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Export Site Ranks"
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlCommandsRight.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents pnlCommandsRight As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboFormat As System.Windows.Forms.ComboBox
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents chkHeader As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents btnSetFile As System.Windows.Forms.Button
    Friend WithEvents chkFirstOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkAppend As System.Windows.Forms.CheckBox
End Class
