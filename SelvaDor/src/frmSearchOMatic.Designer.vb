<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchOMatic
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearchOMatic))
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.pnlExit = New System.Windows.Forms.Panel()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.pnlFind = New System.Windows.Forms.Panel()
        Me.btnFind = New System.Windows.Forms.Button()
        Me.pbBottom = New System.Windows.Forms.PictureBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.pbTop = New System.Windows.Forms.PictureBox()
        Me.pnlForm = New System.Windows.Forms.Panel()
        Me.pnlProgress = New System.Windows.Forms.Panel()
        Me.btnStopSearch = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.updProviders = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboTarget = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tmrFirstFocus = New System.Windows.Forms.Timer(Me.components)
        Me.tmrGroup = New System.Windows.Forms.Timer(Me.components)
        Me.pnlBottom.SuspendLayout()
        Me.pnlExit.SuspendLayout()
        Me.pnlFind.SuspendLayout()
        CType(Me.pbBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        CType(Me.pbTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlForm.SuspendLayout()
        Me.pnlProgress.SuspendLayout()
        CType(Me.updProviders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pnlExit)
        Me.pnlBottom.Controls.Add(Me.pnlFind)
        Me.pnlBottom.Controls.Add(Me.pbBottom)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 110)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(400, 28)
        Me.pnlBottom.TabIndex = 1
        '
        'pnlExit
        '
        Me.pnlExit.BackColor = System.Drawing.Color.SteelBlue
        Me.pnlExit.Controls.Add(Me.btnExit)
        Me.pnlExit.Location = New System.Drawing.Point(330, 0)
        Me.pnlExit.Name = "pnlExit"
        Me.pnlExit.Size = New System.Drawing.Size(60, 26)
        Me.pnlExit.TabIndex = 12
        '
        'btnExit
        '
        Me.btnExit.BackgroundImage = My.Resources.Resources.blank
        Me.btnExit.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExit.Location = New System.Drawing.Point(0, 0)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(60, 27)
        Me.btnExit.TabIndex = 1
        Me.btnExit.Text = "Exit"
        Me.btnExit.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'pnlFind
        '
        Me.pnlFind.BackColor = System.Drawing.Color.SteelBlue
        Me.pnlFind.Controls.Add(Me.btnFind)
        Me.pnlFind.Location = New System.Drawing.Point(256, 0)
        Me.pnlFind.Name = "pnlFind"
        Me.pnlFind.Size = New System.Drawing.Size(60, 26)
        Me.pnlFind.TabIndex = 6
        '
        'btnFind
        '
        Me.btnFind.BackgroundImage = My.Resources.Resources.blank
        Me.btnFind.Font = New System.Drawing.Font("Arial", 12.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFind.Location = New System.Drawing.Point(0, 0)
        Me.btnFind.Name = "btnFind"
        Me.btnFind.Size = New System.Drawing.Size(60, 27)
        Me.btnFind.TabIndex = 0
        Me.btnFind.Text = "Find"
        Me.btnFind.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnFind.UseVisualStyleBackColor = True
        '
        'pbBottom
        '
        Me.pbBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbBottom.Location = New System.Drawing.Point(0, 0)
        Me.pbBottom.Name = "pbBottom"
        Me.pbBottom.Size = New System.Drawing.Size(400, 28)
        Me.pbBottom.TabIndex = 2
        Me.pbBottom.TabStop = False
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.ForeColor = System.Drawing.Color.White
        Me.lblStatus.Location = New System.Drawing.Point(3, 4)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(183, 22)
        Me.lblStatus.TabIndex = 8
        Me.lblStatus.Text = "Finding..."
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.pbTop)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(400, 28)
        Me.pnlTop.TabIndex = 13
        '
        'pbTop
        '
        Me.pbTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbTop.Location = New System.Drawing.Point(0, 0)
        Me.pbTop.Name = "pbTop"
        Me.pbTop.Size = New System.Drawing.Size(400, 28)
        Me.pbTop.TabIndex = 0
        Me.pbTop.TabStop = False
        '
        'pnlForm
        '
        Me.pnlForm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlForm.Controls.Add(Me.pnlProgress)
        Me.pnlForm.Controls.Add(Me.Label3)
        Me.pnlForm.Controls.Add(Me.updProviders)
        Me.pnlForm.Controls.Add(Me.Label2)
        Me.pnlForm.Controls.Add(Me.cboTarget)
        Me.pnlForm.Controls.Add(Me.Label1)
        Me.pnlForm.Location = New System.Drawing.Point(3, 24)
        Me.pnlForm.Name = "pnlForm"
        Me.pnlForm.Size = New System.Drawing.Size(394, 86)
        Me.pnlForm.TabIndex = 0
        '
        'pnlProgress
        '
        Me.pnlProgress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlProgress.Controls.Add(Me.btnStopSearch)
        Me.pnlProgress.Controls.Add(Me.lblStatus)
        Me.pnlProgress.Location = New System.Drawing.Point(12, 18)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(365, 32)
        Me.pnlProgress.TabIndex = 13
        Me.pnlProgress.Visible = False
        '
        'btnStopSearch
        '
        Me.btnStopSearch.BackgroundImage = My.Resources.Resources.blank
        Me.btnStopSearch.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStopSearch.Image = My.Resources.Resources.StopBrowse
        Me.btnStopSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStopSearch.Location = New System.Drawing.Point(200, 2)
        Me.btnStopSearch.Name = "btnStopSearch"
        Me.btnStopSearch.Size = New System.Drawing.Size(118, 27)
        Me.btnStopSearch.TabIndex = 9
        Me.btnStopSearch.Text = "      Stop  Finding"
        Me.btnStopSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStopSearch.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(118, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Random Search Providers"
        '
        'updProviders
        '
        Me.updProviders.Location = New System.Drawing.Point(46, 53)
        Me.updProviders.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.updProviders.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.updProviders.Name = "updProviders"
        Me.updProviders.Size = New System.Drawing.Size(65, 20)
        Me.updProviders.TabIndex = 1
        Me.updProviders.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.updProviders.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Using"
        '
        'cboTarget
        '
        Me.cboTarget.FormattingEnabled = True
        Me.cboTarget.Location = New System.Drawing.Point(46, 18)
        Me.cboTarget.Name = "cboTarget"
        Me.cboTarget.Size = New System.Drawing.Size(331, 21)
        Me.cboTarget.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(27, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Find"
        '
        'frmSearchOMatic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Magenta
        Me.ClientSize = New System.Drawing.Size(400, 138)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlForm)
        Me.Controls.Add(Me.pnlBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmSearchOMatic"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Search-o-Matic!"
        Me.TransparencyKey = System.Drawing.Color.Magenta
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlExit.ResumeLayout(False)
        Me.pnlFind.ResumeLayout(False)
        CType(Me.pbBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        CType(Me.pbTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlForm.ResumeLayout(False)
        Me.pnlForm.PerformLayout()
        Me.pnlProgress.ResumeLayout(False)
        CType(Me.updProviders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlExit As System.Windows.Forms.Panel
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents pnlFind As System.Windows.Forms.Panel
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents pbBottom As System.Windows.Forms.PictureBox
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pbTop As System.Windows.Forms.PictureBox
    Friend WithEvents pnlForm As System.Windows.Forms.Panel
    Friend WithEvents tmrFirstFocus As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboTarget As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents updProviders As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents btnStopSearch As System.Windows.Forms.Button
    Friend WithEvents tmrGroup As System.Windows.Forms.Timer

End Class
