<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSampler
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSampler))
        Me.pnlSampleImage = New System.Windows.Forms.Panel
        Me.pbSample = New System.Windows.Forms.PictureBox
        Me.btnPaste = New System.Windows.Forms.Button
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.pnlClose = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblLine = New System.Windows.Forms.Label
        Me.pnlColorDetails = New System.Windows.Forms.Panel
        Me.lblBlueSample = New System.Windows.Forms.Label
        Me.lblGreenSample = New System.Windows.Forms.Label
        Me.lblRedSample = New System.Windows.Forms.Label
        Me.lblAlphaSample = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txtColor = New System.Windows.Forms.TextBox
        Me.pnlBlue = New System.Windows.Forms.Panel
        Me.txtBlue = New System.Windows.Forms.TextBox
        Me.lblBlue = New System.Windows.Forms.Label
        Me.pnlGreen = New System.Windows.Forms.Panel
        Me.txtGreen = New System.Windows.Forms.TextBox
        Me.lblGreen = New System.Windows.Forms.Label
        Me.pnlRed = New System.Windows.Forms.Panel
        Me.txtRed = New System.Windows.Forms.TextBox
        Me.lblRed = New System.Windows.Forms.Label
        Me.pnlAlpha = New System.Windows.Forms.Panel
        Me.txtAlpha = New System.Windows.Forms.TextBox
        Me.lblAlpha = New System.Windows.Forms.Label
        Me.chkHex = New System.Windows.Forms.CheckBox
        Me.lblColorUnder = New System.Windows.Forms.Label
        Me.lblColor = New System.Windows.Forms.Label
        Me.pnlSampleImage.SuspendLayout()
        CType(Me.pbSample, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCommands.SuspendLayout()
        Me.pnlClose.SuspendLayout()
        Me.pnlColorDetails.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlBlue.SuspendLayout()
        Me.pnlGreen.SuspendLayout()
        Me.pnlRed.SuspendLayout()
        Me.pnlAlpha.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlSampleImage
        '
        Me.pnlSampleImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSampleImage.Controls.Add(Me.pbSample)
        Me.pnlSampleImage.Location = New System.Drawing.Point(4, 4)
        Me.pnlSampleImage.Name = "pnlSampleImage"
        Me.pnlSampleImage.Size = New System.Drawing.Size(284, 174)
        Me.pnlSampleImage.TabIndex = 1015
        '
        'pbSample
        '
        Me.pbSample.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pbSample.Cursor = System.Windows.Forms.Cursors.Cross
        Me.pbSample.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbSample.Location = New System.Drawing.Point(0, 0)
        Me.pbSample.Name = "pbSample"
        Me.pbSample.Size = New System.Drawing.Size(282, 172)
        Me.pbSample.TabIndex = 1013
        Me.pbSample.TabStop = False
        '
        'btnPaste
        '
        Me.btnPaste.Location = New System.Drawing.Point(4, 4)
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(101, 23)
        Me.btnPaste.TabIndex = 1014
        Me.btnPaste.Text = "Paste Image"
        Me.btnPaste.UseVisualStyleBackColor = True
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.pnlClose)
        Me.pnlCommands.Controls.Add(Me.btnPaste)
        Me.pnlCommands.Controls.Add(Me.lblLine)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 348)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(292, 28)
        Me.pnlCommands.TabIndex = 1018
        '
        'pnlClose
        '
        Me.pnlClose.Controls.Add(Me.btnCancel)
        Me.pnlClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlClose.Location = New System.Drawing.Point(211, 1)
        Me.pnlClose.Name = "pnlClose"
        Me.pnlClose.Size = New System.Drawing.Size(81, 27)
        Me.pnlClose.TabIndex = 1
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(4, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 24)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Close"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblLine
        '
        Me.lblLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblLine.Location = New System.Drawing.Point(0, 0)
        Me.lblLine.Name = "lblLine"
        Me.lblLine.Size = New System.Drawing.Size(292, 1)
        Me.lblLine.TabIndex = 0
        '
        'pnlColorDetails
        '
        Me.pnlColorDetails.Controls.Add(Me.lblBlueSample)
        Me.pnlColorDetails.Controls.Add(Me.lblGreenSample)
        Me.pnlColorDetails.Controls.Add(Me.lblRedSample)
        Me.pnlColorDetails.Controls.Add(Me.lblAlphaSample)
        Me.pnlColorDetails.Controls.Add(Me.Panel2)
        Me.pnlColorDetails.Controls.Add(Me.pnlBlue)
        Me.pnlColorDetails.Controls.Add(Me.lblBlue)
        Me.pnlColorDetails.Controls.Add(Me.pnlGreen)
        Me.pnlColorDetails.Controls.Add(Me.lblGreen)
        Me.pnlColorDetails.Controls.Add(Me.pnlRed)
        Me.pnlColorDetails.Controls.Add(Me.lblRed)
        Me.pnlColorDetails.Controls.Add(Me.pnlAlpha)
        Me.pnlColorDetails.Controls.Add(Me.lblAlpha)
        Me.pnlColorDetails.Controls.Add(Me.chkHex)
        Me.pnlColorDetails.Controls.Add(Me.lblColorUnder)
        Me.pnlColorDetails.Controls.Add(Me.lblColor)
        Me.pnlColorDetails.Location = New System.Drawing.Point(12, 184)
        Me.pnlColorDetails.Name = "pnlColorDetails"
        Me.pnlColorDetails.Size = New System.Drawing.Size(252, 158)
        Me.pnlColorDetails.TabIndex = 1019
        '
        'lblBlueSample
        '
        Me.lblBlueSample.BackColor = System.Drawing.Color.Blue
        Me.lblBlueSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBlueSample.Location = New System.Drawing.Point(98, 125)
        Me.lblBlueSample.Name = "lblBlueSample"
        Me.lblBlueSample.Size = New System.Drawing.Size(20, 20)
        Me.lblBlueSample.TabIndex = 1032
        '
        'lblGreenSample
        '
        Me.lblGreenSample.BackColor = System.Drawing.Color.Green
        Me.lblGreenSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGreenSample.Location = New System.Drawing.Point(98, 99)
        Me.lblGreenSample.Name = "lblGreenSample"
        Me.lblGreenSample.Size = New System.Drawing.Size(20, 20)
        Me.lblGreenSample.TabIndex = 1031
        '
        'lblRedSample
        '
        Me.lblRedSample.BackColor = System.Drawing.Color.Red
        Me.lblRedSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRedSample.Location = New System.Drawing.Point(98, 73)
        Me.lblRedSample.Name = "lblRedSample"
        Me.lblRedSample.Size = New System.Drawing.Size(20, 20)
        Me.lblRedSample.TabIndex = 1030
        '
        'lblAlphaSample
        '
        Me.lblAlphaSample.BackColor = System.Drawing.Color.White
        Me.lblAlphaSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAlphaSample.Location = New System.Drawing.Point(98, 47)
        Me.lblAlphaSample.Name = "lblAlphaSample"
        Me.lblAlphaSample.Size = New System.Drawing.Size(20, 20)
        Me.lblAlphaSample.TabIndex = 1029
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.txtColor)
        Me.Panel2.Location = New System.Drawing.Point(18, 21)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(100, 20)
        Me.Panel2.TabIndex = 1028
        '
        'txtColor
        '
        Me.txtColor.BackColor = System.Drawing.Color.White
        Me.txtColor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtColor.Location = New System.Drawing.Point(0, 2)
        Me.txtColor.Name = "txtColor"
        Me.txtColor.ReadOnly = True
        Me.txtColor.Size = New System.Drawing.Size(100, 13)
        Me.txtColor.TabIndex = 18
        Me.txtColor.TabStop = False
        Me.txtColor.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pnlBlue
        '
        Me.pnlBlue.BackColor = System.Drawing.Color.White
        Me.pnlBlue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBlue.Controls.Add(Me.txtBlue)
        Me.pnlBlue.Location = New System.Drawing.Point(53, 125)
        Me.pnlBlue.Name = "pnlBlue"
        Me.pnlBlue.Size = New System.Drawing.Size(40, 20)
        Me.pnlBlue.TabIndex = 1027
        '
        'txtBlue
        '
        Me.txtBlue.BackColor = System.Drawing.Color.White
        Me.txtBlue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtBlue.Location = New System.Drawing.Point(0, 2)
        Me.txtBlue.Name = "txtBlue"
        Me.txtBlue.ReadOnly = True
        Me.txtBlue.Size = New System.Drawing.Size(40, 13)
        Me.txtBlue.TabIndex = 18
        Me.txtBlue.TabStop = False
        Me.txtBlue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblBlue
        '
        Me.lblBlue.AutoSize = True
        Me.lblBlue.Location = New System.Drawing.Point(25, 128)
        Me.lblBlue.Name = "lblBlue"
        Me.lblBlue.Size = New System.Drawing.Size(28, 13)
        Me.lblBlue.TabIndex = 1026
        Me.lblBlue.Text = "Blue"
        '
        'pnlGreen
        '
        Me.pnlGreen.BackColor = System.Drawing.Color.White
        Me.pnlGreen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGreen.Controls.Add(Me.txtGreen)
        Me.pnlGreen.Location = New System.Drawing.Point(53, 99)
        Me.pnlGreen.Name = "pnlGreen"
        Me.pnlGreen.Size = New System.Drawing.Size(40, 20)
        Me.pnlGreen.TabIndex = 1025
        '
        'txtGreen
        '
        Me.txtGreen.BackColor = System.Drawing.Color.White
        Me.txtGreen.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGreen.Location = New System.Drawing.Point(0, 2)
        Me.txtGreen.Name = "txtGreen"
        Me.txtGreen.ReadOnly = True
        Me.txtGreen.Size = New System.Drawing.Size(40, 13)
        Me.txtGreen.TabIndex = 18
        Me.txtGreen.TabStop = False
        Me.txtGreen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblGreen
        '
        Me.lblGreen.AutoSize = True
        Me.lblGreen.Location = New System.Drawing.Point(17, 102)
        Me.lblGreen.Name = "lblGreen"
        Me.lblGreen.Size = New System.Drawing.Size(36, 13)
        Me.lblGreen.TabIndex = 1024
        Me.lblGreen.Text = "Green"
        '
        'pnlRed
        '
        Me.pnlRed.BackColor = System.Drawing.Color.White
        Me.pnlRed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRed.Controls.Add(Me.txtRed)
        Me.pnlRed.Location = New System.Drawing.Point(53, 73)
        Me.pnlRed.Name = "pnlRed"
        Me.pnlRed.Size = New System.Drawing.Size(40, 20)
        Me.pnlRed.TabIndex = 1023
        '
        'txtRed
        '
        Me.txtRed.BackColor = System.Drawing.Color.White
        Me.txtRed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRed.Location = New System.Drawing.Point(0, 2)
        Me.txtRed.Name = "txtRed"
        Me.txtRed.ReadOnly = True
        Me.txtRed.Size = New System.Drawing.Size(40, 13)
        Me.txtRed.TabIndex = 18
        Me.txtRed.TabStop = False
        Me.txtRed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblRed
        '
        Me.lblRed.AutoSize = True
        Me.lblRed.Location = New System.Drawing.Point(26, 76)
        Me.lblRed.Name = "lblRed"
        Me.lblRed.Size = New System.Drawing.Size(27, 13)
        Me.lblRed.TabIndex = 1022
        Me.lblRed.Text = "Red"
        '
        'pnlAlpha
        '
        Me.pnlAlpha.BackColor = System.Drawing.Color.White
        Me.pnlAlpha.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAlpha.Controls.Add(Me.txtAlpha)
        Me.pnlAlpha.Location = New System.Drawing.Point(53, 47)
        Me.pnlAlpha.Name = "pnlAlpha"
        Me.pnlAlpha.Size = New System.Drawing.Size(40, 20)
        Me.pnlAlpha.TabIndex = 1021
        '
        'txtAlpha
        '
        Me.txtAlpha.BackColor = System.Drawing.Color.White
        Me.txtAlpha.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtAlpha.Location = New System.Drawing.Point(0, 2)
        Me.txtAlpha.Name = "txtAlpha"
        Me.txtAlpha.ReadOnly = True
        Me.txtAlpha.Size = New System.Drawing.Size(40, 13)
        Me.txtAlpha.TabIndex = 18
        Me.txtAlpha.TabStop = False
        Me.txtAlpha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblAlpha
        '
        Me.lblAlpha.AutoSize = True
        Me.lblAlpha.Location = New System.Drawing.Point(19, 50)
        Me.lblAlpha.Name = "lblAlpha"
        Me.lblAlpha.Size = New System.Drawing.Size(34, 13)
        Me.lblAlpha.TabIndex = 1020
        Me.lblAlpha.Text = "Alpha"
        '
        'chkHex
        '
        Me.chkHex.AutoSize = True
        Me.chkHex.Location = New System.Drawing.Point(158, 21)
        Me.chkHex.Name = "chkHex"
        Me.chkHex.Size = New System.Drawing.Size(45, 17)
        Me.chkHex.TabIndex = 1019
        Me.chkHex.Text = "Hex"
        Me.chkHex.UseVisualStyleBackColor = True
        '
        'lblColorUnder
        '
        Me.lblColorUnder.AutoSize = True
        Me.lblColorUnder.Location = New System.Drawing.Point(14, 5)
        Me.lblColorUnder.Name = "lblColorUnder"
        Me.lblColorUnder.Size = New System.Drawing.Size(111, 13)
        Me.lblColorUnder.TabIndex = 1018
        Me.lblColorUnder.Text = "Color Under crosshair:"
        '
        'lblColor
        '
        Me.lblColor.BackColor = System.Drawing.Color.White
        Me.lblColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColor.Location = New System.Drawing.Point(139, 47)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(100, 100)
        Me.lblColor.TabIndex = 1017
        '
        'frmSampler
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(292, 376)
        Me.Controls.Add(Me.pnlColorDetails)
        Me.Controls.Add(Me.pnlCommands)
        Me.Controls.Add(Me.pnlSampleImage)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(280, 300)
        Me.Name = "frmSampler"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Color Sampler"
        Me.pnlSampleImage.ResumeLayout(False)
        CType(Me.pbSample, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlClose.ResumeLayout(False)
        Me.pnlColorDetails.ResumeLayout(False)
        Me.pnlColorDetails.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnlBlue.ResumeLayout(False)
        Me.pnlBlue.PerformLayout()
        Me.pnlGreen.ResumeLayout(False)
        Me.pnlGreen.PerformLayout()
        Me.pnlRed.ResumeLayout(False)
        Me.pnlRed.PerformLayout()
        Me.pnlAlpha.ResumeLayout(False)
        Me.pnlAlpha.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlSampleImage As System.Windows.Forms.Panel
    Friend WithEvents pbSample As System.Windows.Forms.PictureBox
    Friend WithEvents btnPaste As System.Windows.Forms.Button
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents pnlClose As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents pnlColorDetails As System.Windows.Forms.Panel
    Friend WithEvents pnlBlue As System.Windows.Forms.Panel
    Friend WithEvents txtBlue As System.Windows.Forms.TextBox
    Friend WithEvents lblBlue As System.Windows.Forms.Label
    Friend WithEvents pnlGreen As System.Windows.Forms.Panel
    Friend WithEvents txtGreen As System.Windows.Forms.TextBox
    Friend WithEvents lblGreen As System.Windows.Forms.Label
    Friend WithEvents pnlRed As System.Windows.Forms.Panel
    Friend WithEvents txtRed As System.Windows.Forms.TextBox
    Friend WithEvents lblRed As System.Windows.Forms.Label
    Friend WithEvents pnlAlpha As System.Windows.Forms.Panel
    Friend WithEvents txtAlpha As System.Windows.Forms.TextBox
    Friend WithEvents lblAlpha As System.Windows.Forms.Label
    Friend WithEvents chkHex As System.Windows.Forms.CheckBox
    Friend WithEvents lblColorUnder As System.Windows.Forms.Label
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtColor As System.Windows.Forms.TextBox
    Friend WithEvents lblBlueSample As System.Windows.Forms.Label
    Friend WithEvents lblGreenSample As System.Windows.Forms.Label
    Friend WithEvents lblRedSample As System.Windows.Forms.Label
    Friend WithEvents lblAlphaSample As System.Windows.Forms.Label
End Class
