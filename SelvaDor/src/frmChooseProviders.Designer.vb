<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChooseProviders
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
        Me.pnlProviders = New System.Windows.Forms.Panel()
        Me.lvwProviders = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lblProvidersHeader = New System.Windows.Forms.Label()
        Me.pnlCommands = New System.Windows.Forms.Panel()
        Me.pnlBorder = New System.Windows.Forms.Panel()
        Me.pnlCommand = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlProviders.SuspendLayout()
        Me.pnlCommands.SuspendLayout()
        Me.pnlCommand.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlProviders
        '
        Me.pnlProviders.Controls.Add(Me.lvwProviders)
        Me.pnlProviders.Controls.Add(Me.lblProvidersHeader)
        Me.pnlProviders.Location = New System.Drawing.Point(4, 4)
        Me.pnlProviders.Name = "pnlProviders"
        Me.pnlProviders.Size = New System.Drawing.Size(297, 202)
        Me.pnlProviders.TabIndex = 11
        '
        'lvwProviders
        '
        Me.lvwProviders.CheckBoxes = True
        Me.lvwProviders.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwProviders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwProviders.FullRowSelect = True
        Me.lvwProviders.GridLines = True
        Me.lvwProviders.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwProviders.HideSelection = False
        Me.lvwProviders.Location = New System.Drawing.Point(0, 20)
        Me.lvwProviders.Name = "lvwProviders"
        Me.lvwProviders.Size = New System.Drawing.Size(297, 182)
        Me.lvwProviders.TabIndex = 43
        Me.lvwProviders.UseCompatibleStateImageBehavior = False
        Me.lvwProviders.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Width = 22
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Provider"
        Me.ColumnHeader2.Width = 250
        '
        'lblProvidersHeader
        '
        Me.lblProvidersHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblProvidersHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblProvidersHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProvidersHeader.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblProvidersHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblProvidersHeader.Name = "lblProvidersHeader"
        Me.lblProvidersHeader.Size = New System.Drawing.Size(297, 20)
        Me.lblProvidersHeader.TabIndex = 42
        Me.lblProvidersHeader.Text = "Available Sites"
        Me.lblProvidersHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.pnlCommand)
        Me.pnlCommands.Controls.Add(Me.pnlBorder)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 210)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(306, 33)
        Me.pnlCommands.TabIndex = 12
        '
        'pnlBorder
        '
        Me.pnlBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBorder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBorder.Location = New System.Drawing.Point(0, 0)
        Me.pnlBorder.Name = "pnlBorder"
        Me.pnlBorder.Size = New System.Drawing.Size(306, 1)
        Me.pnlBorder.TabIndex = 2
        '
        'pnlCommand
        '
        Me.pnlCommand.Controls.Add(Me.btnCancel)
        Me.pnlCommand.Controls.Add(Me.btnOK)
        Me.pnlCommand.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlCommand.Location = New System.Drawing.Point(138, 1)
        Me.pnlCommand.Name = "pnlCommand"
        Me.pnlCommand.Size = New System.Drawing.Size(168, 32)
        Me.pnlCommand.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(94, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 24)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(4, 3)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(71, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'frmChooseProviders
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.ClientSize = New System.Drawing.Size(306, 243)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlCommands)
        Me.Controls.Add(Me.pnlProviders)
        Me.MinimumSize = New System.Drawing.Size(200, 200)
        Me.Name = "frmChooseProviders"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choose Sites"
        Me.pnlProviders.ResumeLayout(False)
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlCommand.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlProviders As System.Windows.Forms.Panel
    Friend WithEvents lvwProviders As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblProvidersHeader As System.Windows.Forms.Label
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents pnlBorder As System.Windows.Forms.Panel
    Friend WithEvents pnlCommand As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button


End Class
