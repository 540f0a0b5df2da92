<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditColors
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditColors))
        Me.pnlColors = New System.Windows.Forms.Panel()
        Me.pnlMakeCustomColors = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtCurValue = New System.Windows.Forms.TextBox()
        Me.lblBackGroundD = New System.Windows.Forms.Label()
        Me.lblForegroundD = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tbAlpha = New System.Windows.Forms.TrackBar()
        Me.lblAlpha = New System.Windows.Forms.Label()
        Me.updAlpha = New System.Windows.Forms.NumericUpDown()
        Me.txtColorName = New System.Windows.Forms.TextBox()
        Me.btnSaveColor = New System.Windows.Forms.Button()
        Me.lblLine2 = New System.Windows.Forms.Label()
        Me.lblLine1 = New System.Windows.Forms.Label()
        Me.chkHex = New System.Windows.Forms.CheckBox()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.txtNewValue = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkBold = New System.Windows.Forms.CheckBox()
        Me.lblBackGroundL = New System.Windows.Forms.Label()
        Me.lblForegroundL = New System.Windows.Forms.Label()
        Me.lblSample = New System.Windows.Forms.Label()
        Me.pnlBlue = New System.Windows.Forms.Panel()
        Me.tbBlue = New System.Windows.Forms.TrackBar()
        Me.lblBlue = New System.Windows.Forms.Label()
        Me.updBlue = New System.Windows.Forms.NumericUpDown()
        Me.pnlGreen = New System.Windows.Forms.Panel()
        Me.tbGreen = New System.Windows.Forms.TrackBar()
        Me.lblGreen = New System.Windows.Forms.Label()
        Me.updGreen = New System.Windows.Forms.NumericUpDown()
        Me.pnlRed = New System.Windows.Forms.Panel()
        Me.tbRed = New System.Windows.Forms.TrackBar()
        Me.lblRed = New System.Windows.Forms.Label()
        Me.updRed = New System.Windows.Forms.NumericUpDown()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnColorSampler = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.pnlCommand = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboColors = New System.Windows.Forms.ComboBox()
        Me.pnlColorList = New System.Windows.Forms.Panel()
        Me.pnlColors.SuspendLayout()
        Me.pnlMakeCustomColors.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.tbAlpha, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updAlpha, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBlue.SuspendLayout()
        CType(Me.tbBlue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updBlue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlGreen.SuspendLayout()
        CType(Me.tbGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updGreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRed.SuspendLayout()
        CType(Me.tbRed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.updRed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.pnlCommand.SuspendLayout()
        Me.pnlColorList.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlColors
        '
        Me.pnlColors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlColors.Controls.Add(Me.pnlMakeCustomColors)
        Me.pnlColors.Location = New System.Drawing.Point(4, 31)
        Me.pnlColors.Name = "pnlColors"
        Me.pnlColors.Size = New System.Drawing.Size(300, 302)
        Me.pnlColors.TabIndex = 2
        '
        'pnlMakeCustomColors
        '
        Me.pnlMakeCustomColors.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.pnlMakeCustomColors.Controls.Add(Me.Panel2)
        Me.pnlMakeCustomColors.Controls.Add(Me.lblBackGroundD)
        Me.pnlMakeCustomColors.Controls.Add(Me.lblForegroundD)
        Me.pnlMakeCustomColors.Controls.Add(Me.Panel1)
        Me.pnlMakeCustomColors.Controls.Add(Me.txtColorName)
        Me.pnlMakeCustomColors.Controls.Add(Me.btnSaveColor)
        Me.pnlMakeCustomColors.Controls.Add(Me.lblLine2)
        Me.pnlMakeCustomColors.Controls.Add(Me.lblLine1)
        Me.pnlMakeCustomColors.Controls.Add(Me.chkHex)
        Me.pnlMakeCustomColors.Controls.Add(Me.btnUpdate)
        Me.pnlMakeCustomColors.Controls.Add(Me.txtNewValue)
        Me.pnlMakeCustomColors.Controls.Add(Me.Label5)
        Me.pnlMakeCustomColors.Controls.Add(Me.Label6)
        Me.pnlMakeCustomColors.Controls.Add(Me.chkBold)
        Me.pnlMakeCustomColors.Controls.Add(Me.lblBackGroundL)
        Me.pnlMakeCustomColors.Controls.Add(Me.lblForegroundL)
        Me.pnlMakeCustomColors.Controls.Add(Me.lblSample)
        Me.pnlMakeCustomColors.Controls.Add(Me.pnlBlue)
        Me.pnlMakeCustomColors.Controls.Add(Me.pnlGreen)
        Me.pnlMakeCustomColors.Controls.Add(Me.pnlRed)
        Me.pnlMakeCustomColors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMakeCustomColors.Location = New System.Drawing.Point(0, 0)
        Me.pnlMakeCustomColors.Name = "pnlMakeCustomColors"
        Me.pnlMakeCustomColors.Size = New System.Drawing.Size(298, 300)
        Me.pnlMakeCustomColors.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.txtCurValue)
        Me.Panel2.Location = New System.Drawing.Point(94, 213)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(100, 20)
        Me.Panel2.TabIndex = 19
        '
        'txtCurValue
        '
        Me.txtCurValue.BackColor = System.Drawing.Color.White
        Me.txtCurValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtCurValue.Location = New System.Drawing.Point(0, 2)
        Me.txtCurValue.Name = "txtCurValue"
        Me.txtCurValue.ReadOnly = True
        Me.txtCurValue.Size = New System.Drawing.Size(100, 13)
        Me.txtCurValue.TabIndex = 18
        Me.txtCurValue.TabStop = False
        Me.txtCurValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblBackGroundD
        '
        Me.lblBackGroundD.BackColor = System.Drawing.Color.Black
        Me.lblBackGroundD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBackGroundD.ForeColor = System.Drawing.Color.Black
        Me.lblBackGroundD.Location = New System.Drawing.Point(212, 155)
        Me.lblBackGroundD.Name = "lblBackGroundD"
        Me.lblBackGroundD.Size = New System.Drawing.Size(80, 23)
        Me.lblBackGroundD.TabIndex = 17
        Me.lblBackGroundD.Text = "BackGround"
        Me.lblBackGroundD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblForegroundD
        '
        Me.lblForegroundD.BackColor = System.Drawing.Color.Black
        Me.lblForegroundD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblForegroundD.Location = New System.Drawing.Point(212, 105)
        Me.lblForegroundD.Name = "lblForegroundD"
        Me.lblForegroundD.Size = New System.Drawing.Size(80, 23)
        Me.lblForegroundD.TabIndex = 16
        Me.lblForegroundD.Text = "ForeGround"
        Me.lblForegroundD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.tbAlpha)
        Me.Panel1.Controls.Add(Me.lblAlpha)
        Me.Panel1.Controls.Add(Me.updAlpha)
        Me.Panel1.Location = New System.Drawing.Point(6, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(45, 190)
        Me.Panel1.TabIndex = 15
        '
        'tbAlpha
        '
        Me.tbAlpha.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbAlpha.Location = New System.Drawing.Point(0, 24)
        Me.tbAlpha.Maximum = 255
        Me.tbAlpha.Name = "tbAlpha"
        Me.tbAlpha.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbAlpha.Size = New System.Drawing.Size(45, 145)
        Me.tbAlpha.TabIndex = 0
        Me.tbAlpha.Value = 255
        '
        'lblAlpha
        '
        Me.lblAlpha.BackColor = System.Drawing.Color.White
        Me.lblAlpha.Location = New System.Drawing.Point(0, 0)
        Me.lblAlpha.Name = "lblAlpha"
        Me.lblAlpha.Size = New System.Drawing.Size(45, 24)
        Me.lblAlpha.TabIndex = 2
        '
        'updAlpha
        '
        Me.updAlpha.Location = New System.Drawing.Point(0, 169)
        Me.updAlpha.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updAlpha.Name = "updAlpha"
        Me.updAlpha.Size = New System.Drawing.Size(45, 20)
        Me.updAlpha.TabIndex = 4
        Me.updAlpha.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.updAlpha.Value = New Decimal(New Integer() {255, 0, 0, 0})
        '
        'txtColorName
        '
        Me.txtColorName.Location = New System.Drawing.Point(81, 272)
        Me.txtColorName.Name = "txtColorName"
        Me.txtColorName.Size = New System.Drawing.Size(207, 20)
        Me.txtColorName.TabIndex = 13
        '
        'btnSaveColor
        '
        Me.btnSaveColor.Location = New System.Drawing.Point(10, 270)
        Me.btnSaveColor.Name = "btnSaveColor"
        Me.btnSaveColor.Size = New System.Drawing.Size(57, 23)
        Me.btnSaveColor.TabIndex = 12
        Me.btnSaveColor.Text = "Save as"
        Me.btnSaveColor.UseVisualStyleBackColor = True
        '
        'lblLine2
        '
        Me.lblLine2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLine2.Location = New System.Drawing.Point(0, 264)
        Me.lblLine2.Name = "lblLine2"
        Me.lblLine2.Size = New System.Drawing.Size(298, 1)
        Me.lblLine2.TabIndex = 13
        '
        'lblLine1
        '
        Me.lblLine1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLine1.Location = New System.Drawing.Point(0, 202)
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(298, 1)
        Me.lblLine1.TabIndex = 11
        '
        'chkHex
        '
        Me.chkHex.AutoSize = True
        Me.chkHex.Location = New System.Drawing.Point(222, 213)
        Me.chkHex.Name = "chkHex"
        Me.chkHex.Size = New System.Drawing.Size(45, 17)
        Me.chkHex.TabIndex = 9
        Me.chkHex.Text = "Hex"
        Me.chkHex.UseVisualStyleBackColor = True
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(212, 234)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(57, 23)
        Me.btnUpdate.TabIndex = 11
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'txtNewValue
        '
        Me.txtNewValue.BackColor = System.Drawing.Color.White
        Me.txtNewValue.Location = New System.Drawing.Point(94, 237)
        Me.txtNewValue.Name = "txtNewValue"
        Me.txtNewValue.Size = New System.Drawing.Size(100, 20)
        Me.txtNewValue.TabIndex = 10
        Me.txtNewValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(29, 240)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "New Value"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 215)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Current Value"
        '
        'chkBold
        '
        Me.chkBold.AutoSize = True
        Me.chkBold.Location = New System.Drawing.Point(230, 182)
        Me.chkBold.Name = "chkBold"
        Me.chkBold.Size = New System.Drawing.Size(47, 17)
        Me.chkBold.TabIndex = 8
        Me.chkBold.Text = "Bold"
        Me.chkBold.UseVisualStyleBackColor = True
        '
        'lblBackGroundL
        '
        Me.lblBackGroundL.BackColor = System.Drawing.Color.Black
        Me.lblBackGroundL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBackGroundL.ForeColor = System.Drawing.Color.White
        Me.lblBackGroundL.Location = New System.Drawing.Point(212, 130)
        Me.lblBackGroundL.Name = "lblBackGroundL"
        Me.lblBackGroundL.Size = New System.Drawing.Size(80, 23)
        Me.lblBackGroundL.TabIndex = 3
        Me.lblBackGroundL.Text = "BackGround"
        Me.lblBackGroundL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblForegroundL
        '
        Me.lblForegroundL.BackColor = System.Drawing.Color.White
        Me.lblForegroundL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblForegroundL.Location = New System.Drawing.Point(212, 80)
        Me.lblForegroundL.Name = "lblForegroundL"
        Me.lblForegroundL.Size = New System.Drawing.Size(80, 23)
        Me.lblForegroundL.TabIndex = 4
        Me.lblForegroundL.Text = "ForeGround"
        Me.lblForegroundL.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSample
        '
        Me.lblSample.BackColor = System.Drawing.Color.White
        Me.lblSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSample.Location = New System.Drawing.Point(216, 4)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.Size = New System.Drawing.Size(72, 72)
        Me.lblSample.TabIndex = 6
        '
        'pnlBlue
        '
        Me.pnlBlue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBlue.Controls.Add(Me.tbBlue)
        Me.pnlBlue.Controls.Add(Me.lblBlue)
        Me.pnlBlue.Controls.Add(Me.updBlue)
        Me.pnlBlue.Location = New System.Drawing.Point(162, 4)
        Me.pnlBlue.Name = "pnlBlue"
        Me.pnlBlue.Size = New System.Drawing.Size(45, 190)
        Me.pnlBlue.TabIndex = 5
        '
        'tbBlue
        '
        Me.tbBlue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbBlue.Location = New System.Drawing.Point(0, 24)
        Me.tbBlue.Maximum = 255
        Me.tbBlue.Name = "tbBlue"
        Me.tbBlue.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbBlue.Size = New System.Drawing.Size(45, 145)
        Me.tbBlue.TabIndex = 3
        Me.tbBlue.Value = 128
        '
        'lblBlue
        '
        Me.lblBlue.BackColor = System.Drawing.Color.Blue
        Me.lblBlue.Location = New System.Drawing.Point(0, 0)
        Me.lblBlue.Name = "lblBlue"
        Me.lblBlue.Size = New System.Drawing.Size(45, 24)
        Me.lblBlue.TabIndex = 2
        '
        'updBlue
        '
        Me.updBlue.Location = New System.Drawing.Point(0, 169)
        Me.updBlue.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updBlue.Name = "updBlue"
        Me.updBlue.Size = New System.Drawing.Size(45, 20)
        Me.updBlue.TabIndex = 7
        Me.updBlue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.updBlue.Value = New Decimal(New Integer() {128, 0, 0, 0})
        '
        'pnlGreen
        '
        Me.pnlGreen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGreen.Controls.Add(Me.tbGreen)
        Me.pnlGreen.Controls.Add(Me.lblGreen)
        Me.pnlGreen.Controls.Add(Me.updGreen)
        Me.pnlGreen.Location = New System.Drawing.Point(110, 4)
        Me.pnlGreen.Name = "pnlGreen"
        Me.pnlGreen.Size = New System.Drawing.Size(45, 190)
        Me.pnlGreen.TabIndex = 4
        '
        'tbGreen
        '
        Me.tbGreen.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbGreen.Location = New System.Drawing.Point(0, 24)
        Me.tbGreen.Maximum = 255
        Me.tbGreen.Name = "tbGreen"
        Me.tbGreen.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbGreen.Size = New System.Drawing.Size(45, 145)
        Me.tbGreen.TabIndex = 2
        Me.tbGreen.Value = 128
        '
        'lblGreen
        '
        Me.lblGreen.BackColor = System.Drawing.Color.Green
        Me.lblGreen.Location = New System.Drawing.Point(0, 0)
        Me.lblGreen.Name = "lblGreen"
        Me.lblGreen.Size = New System.Drawing.Size(45, 24)
        Me.lblGreen.TabIndex = 2
        '
        'updGreen
        '
        Me.updGreen.Location = New System.Drawing.Point(0, 169)
        Me.updGreen.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updGreen.Name = "updGreen"
        Me.updGreen.Size = New System.Drawing.Size(45, 20)
        Me.updGreen.TabIndex = 6
        Me.updGreen.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.updGreen.Value = New Decimal(New Integer() {128, 0, 0, 0})
        '
        'pnlRed
        '
        Me.pnlRed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlRed.Controls.Add(Me.tbRed)
        Me.pnlRed.Controls.Add(Me.lblRed)
        Me.pnlRed.Controls.Add(Me.updRed)
        Me.pnlRed.Location = New System.Drawing.Point(58, 4)
        Me.pnlRed.Name = "pnlRed"
        Me.pnlRed.Size = New System.Drawing.Size(45, 190)
        Me.pnlRed.TabIndex = 3
        '
        'tbRed
        '
        Me.tbRed.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbRed.Location = New System.Drawing.Point(0, 24)
        Me.tbRed.Maximum = 255
        Me.tbRed.Name = "tbRed"
        Me.tbRed.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.tbRed.Size = New System.Drawing.Size(45, 145)
        Me.tbRed.TabIndex = 1
        Me.tbRed.Value = 128
        '
        'lblRed
        '
        Me.lblRed.BackColor = System.Drawing.Color.Red
        Me.lblRed.Location = New System.Drawing.Point(0, 0)
        Me.lblRed.Name = "lblRed"
        Me.lblRed.Size = New System.Drawing.Size(45, 24)
        Me.lblRed.TabIndex = 2
        '
        'updRed
        '
        Me.updRed.Location = New System.Drawing.Point(0, 169)
        Me.updRed.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.updRed.Name = "updRed"
        Me.updRed.Size = New System.Drawing.Size(45, 20)
        Me.updRed.TabIndex = 5
        Me.updRed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.updRed.Value = New Decimal(New Integer() {128, 0, 0, 0})
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnColorSampler)
        Me.pnlBottom.Controls.Add(Me.btnDelete)
        Me.pnlBottom.Controls.Add(Me.pnlCommand)
        Me.pnlBottom.Controls.Add(Me.Label2)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 337)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(308, 28)
        Me.pnlBottom.TabIndex = 2
        '
        'btnColorSampler
        '
        Me.btnColorSampler.Location = New System.Drawing.Point(116, 4)
        Me.btnColorSampler.Name = "btnColorSampler"
        Me.btnColorSampler.Size = New System.Drawing.Size(89, 23)
        Me.btnColorSampler.TabIndex = 1
        Me.btnColorSampler.Text = "Color Sampler..."
        Me.btnColorSampler.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(12, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(81, 23)
        Me.btnDelete.TabIndex = 0
        Me.btnDelete.Text = "Delete Color"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'pnlCommand
        '
        Me.pnlCommand.Controls.Add(Me.btnCancel)
        Me.pnlCommand.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCommand.Location = New System.Drawing.Point(227, 1)
        Me.pnlCommand.Name = "pnlCommand"
        Me.pnlCommand.Size = New System.Drawing.Size(81, 27)
        Me.pnlCommand.TabIndex = 1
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
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(308, 1)
        Me.Label2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Custom Colors"
        '
        'cboColors
        '
        Me.cboColors.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboColors.FormattingEnabled = True
        Me.cboColors.Location = New System.Drawing.Point(80, 3)
        Me.cboColors.Name = "cboColors"
        Me.cboColors.Size = New System.Drawing.Size(211, 21)
        Me.cboColors.TabIndex = 0
        '
        'pnlColorList
        '
        Me.pnlColorList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlColorList.Controls.Add(Me.cboColors)
        Me.pnlColorList.Controls.Add(Me.Label1)
        Me.pnlColorList.Location = New System.Drawing.Point(4, 4)
        Me.pnlColorList.Name = "pnlColorList"
        Me.pnlColorList.Size = New System.Drawing.Size(300, 29)
        Me.pnlColorList.TabIndex = 0
        '
        'frmEditColors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(308, 365)
        Me.Controls.Add(Me.pnlColorList)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlColors)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(316, 399)
        Me.MinimumSize = New System.Drawing.Size(316, 399)
        Me.Name = "frmEditColors"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Edit Custom Color"
        Me.pnlColors.ResumeLayout(False)
        Me.pnlMakeCustomColors.ResumeLayout(False)
        Me.pnlMakeCustomColors.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.tbAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updAlpha, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBlue.ResumeLayout(False)
        Me.pnlBlue.PerformLayout()
        CType(Me.tbBlue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updBlue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlGreen.ResumeLayout(False)
        Me.pnlGreen.PerformLayout()
        CType(Me.tbGreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updGreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRed.ResumeLayout(False)
        Me.pnlRed.PerformLayout()
        CType(Me.tbRed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.updRed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlCommand.ResumeLayout(False)
        Me.pnlColorList.ResumeLayout(False)
        Me.pnlColorList.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlColors As System.Windows.Forms.Panel
    Friend WithEvents pnlMakeCustomColors As System.Windows.Forms.Panel
    Friend WithEvents tbRed As System.Windows.Forms.TrackBar
    Friend WithEvents lblRed As System.Windows.Forms.Label
    Friend WithEvents updRed As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlBlue As System.Windows.Forms.Panel
    Friend WithEvents tbBlue As System.Windows.Forms.TrackBar
    Friend WithEvents lblBlue As System.Windows.Forms.Label
    Friend WithEvents updBlue As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlGreen As System.Windows.Forms.Panel
    Friend WithEvents tbGreen As System.Windows.Forms.TrackBar
    Friend WithEvents lblGreen As System.Windows.Forms.Label
    Friend WithEvents updGreen As System.Windows.Forms.NumericUpDown
    Friend WithEvents pnlRed As System.Windows.Forms.Panel
    Friend WithEvents lblSample As System.Windows.Forms.Label
    Friend WithEvents lblBackGroundL As System.Windows.Forms.Label
    Friend WithEvents lblForegroundL As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents chkBold As System.Windows.Forms.CheckBox
    Friend WithEvents lblLine1 As System.Windows.Forms.Label
    Friend WithEvents chkHex As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents txtNewValue As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveColor As System.Windows.Forms.Button
    Friend WithEvents lblLine2 As System.Windows.Forms.Label
    Friend WithEvents txtColorName As System.Windows.Forms.TextBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlCommand As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tbAlpha As System.Windows.Forms.TrackBar
    Friend WithEvents lblAlpha As System.Windows.Forms.Label
    Friend WithEvents updAlpha As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboColors As System.Windows.Forms.ComboBox
    Friend WithEvents pnlColorList As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents lblBackGroundD As System.Windows.Forms.Label
    Friend WithEvents lblForegroundD As System.Windows.Forms.Label
    Friend WithEvents txtCurValue As System.Windows.Forms.TextBox
    Friend WithEvents btnColorSampler As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
