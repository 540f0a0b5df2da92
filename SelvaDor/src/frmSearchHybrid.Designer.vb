<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchHybrid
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearchHybrid))
        Me.btnStopSearch = New System.Windows.Forms.Button
        Me.pnlProgress = New System.Windows.Forms.Panel
        Me.lblSearching = New System.Windows.Forms.Label
        Me.tmrFirstFocus = New System.Windows.Forms.Timer(Me.components)
        Me.tmrGroup = New System.Windows.Forms.Timer(Me.components)
        Me.pnlForm = New System.Windows.Forms.Panel
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboHybridGroups = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.updHybridLimit = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboHybridCategories = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.cboSearchHybrid = New System.Windows.Forms.ComboBox
        Me.cboHybridMeta = New System.Windows.Forms.ComboBox
        Me.btnExit = New System.Windows.Forms.Button
        Me.pnlFind = New System.Windows.Forms.Panel
        Me.btnFind = New System.Windows.Forms.Button
        Me.pbTop = New System.Windows.Forms.PictureBox
        Me.pnlExit = New System.Windows.Forms.Panel
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.pbBottom = New System.Windows.Forms.PictureBox
        Me.tmrTimeOut = New System.Windows.Forms.Timer(Me.components)
        Me.pnlProgress.SuspendLayout()
        Me.pnlForm.SuspendLayout()
        CType(Me.updHybridLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFind.SuspendLayout()
        CType(Me.pbTop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlExit.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.pbBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'pnlProgress
        '
        Me.pnlProgress.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlProgress.Controls.Add(Me.btnStopSearch)
        Me.pnlProgress.Controls.Add(Me.lblSearching)
        Me.pnlProgress.Location = New System.Drawing.Point(10, 10)
        Me.pnlProgress.Name = "pnlProgress"
        Me.pnlProgress.Size = New System.Drawing.Size(425, 32)
        Me.pnlProgress.TabIndex = 13
        Me.pnlProgress.Visible = False
        '
        'lblSearching
        '
        Me.lblSearching.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSearching.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSearching.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSearching.ForeColor = System.Drawing.Color.White
        Me.lblSearching.Location = New System.Drawing.Point(3, 4)
        Me.lblSearching.Name = "lblSearching"
        Me.lblSearching.Size = New System.Drawing.Size(183, 22)
        Me.lblSearching.TabIndex = 8
        Me.lblSearching.Text = "Finding..."
        Me.lblSearching.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlForm
        '
        Me.pnlForm.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlForm.Controls.Add(Me.pnlProgress)
        Me.pnlForm.Controls.Add(Me.Label11)
        Me.pnlForm.Controls.Add(Me.cboHybridGroups)
        Me.pnlForm.Controls.Add(Me.Label10)
        Me.pnlForm.Controls.Add(Me.updHybridLimit)
        Me.pnlForm.Controls.Add(Me.Label1)
        Me.pnlForm.Controls.Add(Me.cboHybridCategories)
        Me.pnlForm.Controls.Add(Me.Label4)
        Me.pnlForm.Controls.Add(Me.Label7)
        Me.pnlForm.Controls.Add(Me.cboSearchHybrid)
        Me.pnlForm.Controls.Add(Me.cboHybridMeta)
        Me.pnlForm.Location = New System.Drawing.Point(3, 24)
        Me.pnlForm.Name = "pnlForm"
        Me.pnlForm.Size = New System.Drawing.Size(454, 150)
        Me.pnlForm.TabIndex = 14
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(3, 121)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 16)
        Me.Label11.TabIndex = 215
        Me.Label11.Text = "Web Group"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboHybridGroups
        '
        Me.cboHybridGroups.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboHybridGroups.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboHybridGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHybridGroups.FormattingEnabled = True
        Me.cboHybridGroups.Location = New System.Drawing.Point(86, 118)
        Me.cboHybridGroups.Name = "cboHybridGroups"
        Me.cboHybridGroups.Size = New System.Drawing.Size(349, 21)
        Me.cboHybridGroups.Sorted = True
        Me.cboHybridGroups.TabIndex = 3
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(315, 86)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 16)
        Me.Label10.TabIndex = 214
        Me.Label10.Text = "Web Limit"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'updHybridLimit
        '
        Me.updHybridLimit.Location = New System.Drawing.Point(381, 84)
        Me.updHybridLimit.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.updHybridLimit.Name = "updHybridLimit"
        Me.updHybridLimit.Size = New System.Drawing.Size(54, 20)
        Me.updHybridLimit.TabIndex = 4
        Me.updHybridLimit.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 16)
        Me.Label1.TabIndex = 213
        Me.Label1.Text = "Web Category"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboHybridCategories
        '
        Me.cboHybridCategories.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboHybridCategories.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboHybridCategories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHybridCategories.FormattingEnabled = True
        Me.cboHybridCategories.Location = New System.Drawing.Point(86, 83)
        Me.cboHybridCategories.Name = "cboHybridCategories"
        Me.cboHybridCategories.Size = New System.Drawing.Size(212, 21)
        Me.cboHybridCategories.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 16)
        Me.Label4.TabIndex = 212
        Me.Label4.Text = "Search Target"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 16)
        Me.Label7.TabIndex = 211
        Me.Label7.Text = "Meta Group"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboSearchHybrid
        '
        Me.cboSearchHybrid.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboSearchHybrid.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboSearchHybrid.FormattingEnabled = True
        Me.cboSearchHybrid.Location = New System.Drawing.Point(86, 13)
        Me.cboSearchHybrid.Name = "cboSearchHybrid"
        Me.cboSearchHybrid.Size = New System.Drawing.Size(349, 21)
        Me.cboSearchHybrid.Sorted = True
        Me.cboSearchHybrid.TabIndex = 0
        '
        'cboHybridMeta
        '
        Me.cboHybridMeta.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboHybridMeta.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboHybridMeta.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHybridMeta.FormattingEnabled = True
        Me.cboHybridMeta.Location = New System.Drawing.Point(86, 48)
        Me.cboHybridMeta.Name = "cboHybridMeta"
        Me.cboHybridMeta.Size = New System.Drawing.Size(349, 21)
        Me.cboHybridMeta.Sorted = True
        Me.cboHybridMeta.TabIndex = 1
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
        Me.pnlFind.Location = New System.Drawing.Point(316, 0)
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
        'pbTop
        '
        Me.pbTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbTop.Location = New System.Drawing.Point(0, 0)
        Me.pbTop.Name = "pbTop"
        Me.pbTop.Size = New System.Drawing.Size(460, 28)
        Me.pbTop.TabIndex = 0
        Me.pbTop.TabStop = False
        '
        'pnlExit
        '
        Me.pnlExit.BackColor = System.Drawing.Color.SteelBlue
        Me.pnlExit.Controls.Add(Me.btnExit)
        Me.pnlExit.Location = New System.Drawing.Point(390, 0)
        Me.pnlExit.Name = "pnlExit"
        Me.pnlExit.Size = New System.Drawing.Size(60, 26)
        Me.pnlExit.TabIndex = 12
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.pbTop)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(460, 28)
        Me.pnlTop.TabIndex = 16
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.pnlExit)
        Me.pnlBottom.Controls.Add(Me.pnlFind)
        Me.pnlBottom.Controls.Add(Me.pbBottom)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 172)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(460, 28)
        Me.pnlBottom.TabIndex = 15
        '
        'pbBottom
        '
        Me.pbBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbBottom.Location = New System.Drawing.Point(0, 0)
        Me.pbBottom.Name = "pbBottom"
        Me.pbBottom.Size = New System.Drawing.Size(460, 28)
        Me.pbBottom.TabIndex = 2
        Me.pbBottom.TabStop = False
        '
        'tmrTimeOut
        '
        Me.tmrTimeOut.Interval = 1000
        '
        'frmSearchHybrid
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Magenta
        Me.ClientSize = New System.Drawing.Size(460, 200)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlForm)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSearchHybrid"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Hybrid Search"
        Me.TransparencyKey = System.Drawing.Color.Magenta
        Me.pnlProgress.ResumeLayout(False)
        Me.pnlForm.ResumeLayout(False)
        CType(Me.updHybridLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFind.ResumeLayout(False)
        CType(Me.pbTop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlExit.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        CType(Me.pbBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnStopSearch As System.Windows.Forms.Button
    Friend WithEvents pnlProgress As System.Windows.Forms.Panel
    Friend WithEvents lblSearching As System.Windows.Forms.Label
    Friend WithEvents tmrFirstFocus As System.Windows.Forms.Timer
    Friend WithEvents tmrGroup As System.Windows.Forms.Timer
    Friend WithEvents pnlForm As System.Windows.Forms.Panel
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents pnlFind As System.Windows.Forms.Panel
    Friend WithEvents btnFind As System.Windows.Forms.Button
    Friend WithEvents pbTop As System.Windows.Forms.PictureBox
    Friend WithEvents pnlExit As System.Windows.Forms.Panel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pbBottom As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cboHybridGroups As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents updHybridLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboHybridCategories As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cboSearchHybrid As System.Windows.Forms.ComboBox
    Friend WithEvents cboHybridMeta As System.Windows.Forms.ComboBox
    Friend WithEvents tmrTimeOut As System.Windows.Forms.Timer
End Class
