<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRankTracker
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
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnPlotAll = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboProviders = New System.Windows.Forms.ComboBox()
        Me.btnPlotRanks = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboTargets = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboURLs = New System.Windows.Forms.ComboBox()
        Me.pnlCommands = New System.Windows.Forms.Panel()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnAddRanks = New System.Windows.Forms.Button()
        Me.lblLine = New System.Windows.Forms.Label()
        Me.ofdRanks = New System.Windows.Forms.OpenFileDialog()
        Me.txtPlot = New System.Windows.Forms.TextBox()
        Me.psdPrint = New System.Windows.Forms.PageSetupDialog()
        Me.pdPrint = New System.Drawing.Printing.PrintDocument()
        Me.dlgPrint = New System.Windows.Forms.PrintDialog()
        Me.pnlBottom.SuspendLayout()
        Me.pnlCommands.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnPrint)
        Me.pnlBottom.Controls.Add(Me.btnPlotAll)
        Me.pnlBottom.Controls.Add(Me.btnClear)
        Me.pnlBottom.Controls.Add(Me.Label3)
        Me.pnlBottom.Controls.Add(Me.cboProviders)
        Me.pnlBottom.Controls.Add(Me.btnPlotRanks)
        Me.pnlBottom.Controls.Add(Me.Label2)
        Me.pnlBottom.Controls.Add(Me.cboTargets)
        Me.pnlBottom.Controls.Add(Me.Label1)
        Me.pnlBottom.Controls.Add(Me.cboURLs)
        Me.pnlBottom.Controls.Add(Me.pnlCommands)
        Me.pnlBottom.Controls.Add(Me.lblLine)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 272)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(712, 57)
        Me.pnlBottom.TabIndex = 7
        '
        'btnPrint
        '
        Me.btnPrint.Location = New System.Drawing.Point(426, 31)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(72, 23)
        Me.btnPrint.TabIndex = 15
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnPlotAll
        '
        Me.btnPlotAll.Location = New System.Drawing.Point(504, 4)
        Me.btnPlotAll.Name = "btnPlotAll"
        Me.btnPlotAll.Size = New System.Drawing.Size(72, 23)
        Me.btnPlotAll.TabIndex = 4
        Me.btnPlotAll.Text = "Plot All"
        Me.btnPlotAll.UseVisualStyleBackColor = True
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(504, 31)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(72, 23)
        Me.btnClear.TabIndex = 5
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(211, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Providers"
        '
        'cboProviders
        '
        Me.cboProviders.FormattingEnabled = True
        Me.cboProviders.Location = New System.Drawing.Point(268, 5)
        Me.cboProviders.Name = "cboProviders"
        Me.cboProviders.Size = New System.Drawing.Size(152, 21)
        Me.cboProviders.TabIndex = 1
        '
        'btnPlotRanks
        '
        Me.btnPlotRanks.Location = New System.Drawing.Point(426, 4)
        Me.btnPlotRanks.Name = "btnPlotRanks"
        Me.btnPlotRanks.Size = New System.Drawing.Size(72, 23)
        Me.btnPlotRanks.TabIndex = 3
        Me.btnPlotRanks.Text = "Plot Ranks"
        Me.btnPlotRanks.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Targets"
        '
        'cboTargets
        '
        Me.cboTargets.FormattingEnabled = True
        Me.cboTargets.Location = New System.Drawing.Point(53, 33)
        Me.cboTargets.Name = "cboTargets"
        Me.cboTargets.Size = New System.Drawing.Size(367, 21)
        Me.cboTargets.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "URLs"
        '
        'cboURLs
        '
        Me.cboURLs.FormattingEnabled = True
        Me.cboURLs.Location = New System.Drawing.Point(53, 5)
        Me.cboURLs.Name = "cboURLs"
        Me.cboURLs.Size = New System.Drawing.Size(136, 21)
        Me.cboURLs.TabIndex = 0
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.btnExit)
        Me.pnlCommands.Controls.Add(Me.btnAddRanks)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCommands.Location = New System.Drawing.Point(618, 1)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(94, 56)
        Me.pnlCommands.TabIndex = 6
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(9, 29)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "Exit"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnAddRanks
        '
        Me.btnAddRanks.Location = New System.Drawing.Point(9, 2)
        Me.btnAddRanks.Name = "btnAddRanks"
        Me.btnAddRanks.Size = New System.Drawing.Size(72, 23)
        Me.btnAddRanks.TabIndex = 0
        Me.btnAddRanks.Text = "Add Ranks"
        Me.btnAddRanks.UseVisualStyleBackColor = True
        '
        'lblLine
        '
        Me.lblLine.BackColor = System.Drawing.Color.Black
        Me.lblLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLine.Location = New System.Drawing.Point(0, 0)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(712, 1)
        Me.lblLine.TabIndex = 0
        Me.lblLine.Text = "Label2"
        '
        'ofdRanks
        '
        Me.ofdRanks.Filter = "Rank Exports (*.xml)|*.xml|All Files|*.*"
        '
        'txtPlot
        '
        Me.txtPlot.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPlot.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPlot.Location = New System.Drawing.Point(0, 0)
        Me.txtPlot.Multiline = True
        Me.txtPlot.Name = "txtPlot"
        Me.txtPlot.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPlot.Size = New System.Drawing.Size(712, 272)
        Me.txtPlot.TabIndex = 2
        '
        'psdPrint
        '
        Me.psdPrint.Document = Me.pdPrint
        '
        'dlgPrint
        '
        Me.dlgPrint.Document = Me.pdPrint
        Me.dlgPrint.UseEXDialog = True
        '
        'frmRankTracker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(712, 329)
        Me.Controls.Add(Me.txtPlot)
        Me.Controls.Add(Me.pnlBottom)
        Me.Name = "frmRankTracker"
        Me.Text = "RankTracker"
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        Me.pnlCommands.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnAddRanks As System.Windows.Forms.Button
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents ofdRanks As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cboURLs As System.Windows.Forms.ComboBox
    Friend WithEvents txtPlot As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboTargets As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnPlotRanks As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboProviders As System.Windows.Forms.ComboBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnPlotAll As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents psdPrint As System.Windows.Forms.PageSetupDialog
    Friend WithEvents pdPrint As System.Drawing.Printing.PrintDocument
    Friend WithEvents dlgPrint As System.Windows.Forms.PrintDialog

End Class
