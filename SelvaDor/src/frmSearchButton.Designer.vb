<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearchButton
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Root")
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlItems = New System.Windows.Forms.Panel
        Me.pnlItemCommands = New System.Windows.Forms.Panel
        Me.btnAddFolder = New System.Windows.Forms.Button
        Me.btnAddSearch = New System.Windows.Forms.Button
        Me.btnClearItems = New System.Windows.Forms.Button
        Me.btnRemoveItem = New System.Windows.Forms.Button
        Me.tvwItems = New System.Windows.Forms.TreeView
        Me.lblItems = New System.Windows.Forms.Label
        Me.pnlCommands.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnlItems.SuspendLayout()
        Me.pnlItemCommands.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.Panel2)
        Me.pnlCommands.Controls.Add(Me.Label2)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 269)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(515, 33)
        Me.pnlCommands.TabIndex = 5
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(352, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(163, 32)
        Me.Panel2.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(89, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(54, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(20, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(54, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "Ok"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(515, 1)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "L"
        '
        'pnlItems
        '
        Me.pnlItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlItems.Controls.Add(Me.pnlItemCommands)
        Me.pnlItems.Controls.Add(Me.tvwItems)
        Me.pnlItems.Controls.Add(Me.lblItems)
        Me.pnlItems.Location = New System.Drawing.Point(8, 8)
        Me.pnlItems.Name = "pnlItems"
        Me.pnlItems.Size = New System.Drawing.Size(501, 257)
        Me.pnlItems.TabIndex = 4
        '
        'pnlItemCommands
        '
        Me.pnlItemCommands.Controls.Add(Me.btnAddFolder)
        Me.pnlItemCommands.Controls.Add(Me.btnAddSearch)
        Me.pnlItemCommands.Controls.Add(Me.btnClearItems)
        Me.pnlItemCommands.Controls.Add(Me.btnRemoveItem)
        Me.pnlItemCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlItemCommands.Location = New System.Drawing.Point(0, 225)
        Me.pnlItemCommands.Name = "pnlItemCommands"
        Me.pnlItemCommands.Size = New System.Drawing.Size(499, 30)
        Me.pnlItemCommands.TabIndex = 43
        '
        'btnAddFolder
        '
        Me.btnAddFolder.Location = New System.Drawing.Point(16, 5)
        Me.btnAddFolder.Name = "btnAddFolder"
        Me.btnAddFolder.Size = New System.Drawing.Size(92, 22)
        Me.btnAddFolder.TabIndex = 1
        Me.btnAddFolder.Text = "Add Folder"
        Me.btnAddFolder.UseVisualStyleBackColor = True
        '
        'btnAddSearch
        '
        Me.btnAddSearch.Location = New System.Drawing.Point(126, 5)
        Me.btnAddSearch.Name = "btnAddSearch"
        Me.btnAddSearch.Size = New System.Drawing.Size(92, 22)
        Me.btnAddSearch.TabIndex = 2
        Me.btnAddSearch.Text = "Add Search"
        Me.btnAddSearch.UseVisualStyleBackColor = True
        '
        'btnClearItems
        '
        Me.btnClearItems.Location = New System.Drawing.Point(346, 5)
        Me.btnClearItems.Name = "btnClearItems"
        Me.btnClearItems.Size = New System.Drawing.Size(92, 22)
        Me.btnClearItems.TabIndex = 4
        Me.btnClearItems.Text = "Clear Items"
        Me.btnClearItems.UseVisualStyleBackColor = True
        '
        'btnRemoveItem
        '
        Me.btnRemoveItem.Location = New System.Drawing.Point(236, 5)
        Me.btnRemoveItem.Name = "btnRemoveItem"
        Me.btnRemoveItem.Size = New System.Drawing.Size(92, 22)
        Me.btnRemoveItem.TabIndex = 3
        Me.btnRemoveItem.Text = "Remove Item"
        Me.btnRemoveItem.UseVisualStyleBackColor = True
        '
        'tvwItems
        '
        Me.tvwItems.HideSelection = False
        Me.tvwItems.Location = New System.Drawing.Point(2, 24)
        Me.tvwItems.Name = "tvwItems"
        TreeNode1.Name = "Root"
        TreeNode1.Text = "Root"
        Me.tvwItems.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.tvwItems.Size = New System.Drawing.Size(494, 200)
        Me.tvwItems.TabIndex = 0
        '
        'lblItems
        '
        Me.lblItems.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblItems.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblItems.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItems.ForeColor = System.Drawing.Color.White
        Me.lblItems.Location = New System.Drawing.Point(0, 0)
        Me.lblItems.Name = "lblItems"
        Me.lblItems.Size = New System.Drawing.Size(499, 20)
        Me.lblItems.TabIndex = 41
        Me.lblItems.Text = "Button Menu Items:"
        Me.lblItems.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSearchButton
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(515, 302)
        Me.Controls.Add(Me.pnlItems)
        Me.Controls.Add(Me.pnlCommands)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(523, 2000)
        Me.MinimumSize = New System.Drawing.Size(523, 300)
        Me.Name = "frmSearchButton"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Edit QuickFind Button"
        Me.pnlCommands.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.pnlItems.ResumeLayout(False)
        Me.pnlItemCommands.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents pnlItems As System.Windows.Forms.Panel
    Friend WithEvents lblItems As System.Windows.Forms.Label
    Friend WithEvents tvwItems As System.Windows.Forms.TreeView
    Friend WithEvents pnlItemCommands As System.Windows.Forms.Panel
    Friend WithEvents btnAddSearch As System.Windows.Forms.Button
    Friend WithEvents btnClearItems As System.Windows.Forms.Button
    Friend WithEvents btnRemoveItem As System.Windows.Forms.Button
    Friend WithEvents btnAddFolder As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
End Class
