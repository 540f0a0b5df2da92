<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGroupMembers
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
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnDone = New System.Windows.Forms.Button
        Me.pnlProviders = New System.Windows.Forms.Panel
        Me.lvwProviders = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.lblGroupHeader = New System.Windows.Forms.Label
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.pnlBorder = New System.Windows.Forms.Panel
        Me.Panel2.SuspendLayout()
        Me.pnlProviders.SuspendLayout()
        Me.pnlCommands.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnDone)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(265, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(87, 32)
        Me.Panel2.TabIndex = 3
        '
        'btnDone
        '
        Me.btnDone.Location = New System.Drawing.Point(6, 4)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(72, 24)
        Me.btnDone.TabIndex = 0
        Me.btnDone.Text = "Close"
        Me.btnDone.UseVisualStyleBackColor = True
        '
        'pnlProviders
        '
        Me.pnlProviders.Controls.Add(Me.lvwProviders)
        Me.pnlProviders.Controls.Add(Me.lblGroupHeader)
        Me.pnlProviders.Location = New System.Drawing.Point(4, 4)
        Me.pnlProviders.Name = "pnlProviders"
        Me.pnlProviders.Size = New System.Drawing.Size(344, 202)
        Me.pnlProviders.TabIndex = 13
        '
        'lvwProviders
        '
        Me.lvwProviders.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.lvwProviders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwProviders.FullRowSelect = True
        Me.lvwProviders.GridLines = True
        Me.lvwProviders.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwProviders.Location = New System.Drawing.Point(0, 20)
        Me.lvwProviders.Name = "lvwProviders"
        Me.lvwProviders.Size = New System.Drawing.Size(344, 182)
        Me.lvwProviders.TabIndex = 43
        Me.lvwProviders.UseCompatibleStateImageBehavior = False
        Me.lvwProviders.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Provider"
        Me.ColumnHeader2.Width = 272
        '
        'lblGroupHeader
        '
        Me.lblGroupHeader.AutoEllipsis = True
        Me.lblGroupHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblGroupHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblGroupHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGroupHeader.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.lblGroupHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblGroupHeader.Name = "lblGroupHeader"
        Me.lblGroupHeader.Size = New System.Drawing.Size(344, 20)
        Me.lblGroupHeader.TabIndex = 42
        Me.lblGroupHeader.Text = "Included Sites"
        Me.lblGroupHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.Panel2)
        Me.pnlCommands.Controls.Add(Me.pnlBorder)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 210)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(352, 33)
        Me.pnlCommands.TabIndex = 14
        '
        'pnlBorder
        '
        Me.pnlBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBorder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBorder.Location = New System.Drawing.Point(0, 0)
        Me.pnlBorder.Name = "pnlBorder"
        Me.pnlBorder.Size = New System.Drawing.Size(352, 1)
        Me.pnlBorder.TabIndex = 2
        '
        'frmGroupMembers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(352, 243)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlProviders)
        Me.Controls.Add(Me.pnlCommands)
        Me.KeyPreview = True
        Me.Name = "frmGroupMembers"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Search Group Members"
        Me.Panel2.ResumeLayout(False)
        Me.pnlProviders.ResumeLayout(False)
        Me.pnlCommands.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnDone As System.Windows.Forms.Button
    Friend WithEvents pnlProviders As System.Windows.Forms.Panel
    Friend WithEvents lvwProviders As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblGroupHeader As System.Windows.Forms.Label
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents pnlBorder As System.Windows.Forms.Panel
End Class
