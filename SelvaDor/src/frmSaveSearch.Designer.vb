<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaveSearch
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Searches")
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lblName = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pnlCommands = New System.Windows.Forms.Panel
        Me.chkIncludeResults = New System.Windows.Forms.CheckBox
        Me.pnlBorder = New System.Windows.Forms.Panel
        Me.btnNewFolder = New System.Windows.Forms.Button
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtDescription = New System.Windows.Forms.TextBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.tvwFolders = New System.Windows.Forms.TreeView
        Me.pnlFolders = New System.Windows.Forms.Panel
        Me.lblFoldersHeader = New System.Windows.Forms.Label
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.lblDetailsHeader = New System.Windows.Forms.Label
        Me.pnlSearches = New System.Windows.Forms.Panel
        Me.lblSearchesHeader = New System.Windows.Forms.Label
        Me.lvwSearches = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.tmrFocus = New System.Windows.Forms.Timer(Me.components)
        Me.pnlInclude = New System.Windows.Forms.Panel
        Me.Panel2.SuspendLayout()
        Me.pnlCommands.SuspendLayout()
        Me.pnlFolders.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlSearches.SuspendLayout()
        Me.pnlInclude.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(98, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(72, 24)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lblName
        '
        Me.lblName.Location = New System.Drawing.Point(8, 29)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(66, 17)
        Me.lblName.TabIndex = 8
        Me.lblName.Text = "Name"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(6, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(447, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(187, 32)
        Me.Panel2.TabIndex = 3
        '
        'pnlCommands
        '
        Me.pnlCommands.Controls.Add(Me.pnlInclude)
        Me.pnlCommands.Controls.Add(Me.Panel2)
        Me.pnlCommands.Controls.Add(Me.pnlBorder)
        Me.pnlCommands.Controls.Add(Me.btnNewFolder)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 415)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(634, 33)
        Me.pnlCommands.TabIndex = 12
        '
        'chkIncludeResults
        '
        Me.chkIncludeResults.AutoSize = True
        Me.chkIncludeResults.Location = New System.Drawing.Point(28, 4)
        Me.chkIncludeResults.Name = "chkIncludeResults"
        Me.chkIncludeResults.Size = New System.Drawing.Size(136, 17)
        Me.chkIncludeResults.TabIndex = 4
        Me.chkIncludeResults.Text = "Include Search Results"
        Me.chkIncludeResults.UseVisualStyleBackColor = True
        '
        'pnlBorder
        '
        Me.pnlBorder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBorder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBorder.Location = New System.Drawing.Point(0, 0)
        Me.pnlBorder.Name = "pnlBorder"
        Me.pnlBorder.Size = New System.Drawing.Size(634, 1)
        Me.pnlBorder.TabIndex = 2
        '
        'btnNewFolder
        '
        Me.btnNewFolder.Location = New System.Drawing.Point(8, 6)
        Me.btnNewFolder.Name = "btnNewFolder"
        Me.btnNewFolder.Size = New System.Drawing.Size(83, 24)
        Me.btnNewFolder.TabIndex = 0
        Me.btnNewFolder.Text = "New Folder..."
        Me.btnNewFolder.UseVisualStyleBackColor = True
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(80, 29)
        Me.txtName.MaxLength = 100
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(534, 20)
        Me.txtName.TabIndex = 7
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(80, 55)
        Me.txtDescription.MaxLength = 255
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(534, 60)
        Me.txtDescription.TabIndex = 9
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(8, 55)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(66, 17)
        Me.lblDesc.TabIndex = 10
        Me.lblDesc.Text = "Description"
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tvwFolders
        '
        Me.tvwFolders.FullRowSelect = True
        Me.tvwFolders.HideSelection = False
        Me.tvwFolders.Location = New System.Drawing.Point(4, 24)
        Me.tvwFolders.Name = "tvwFolders"
        TreeNode1.Name = "Node0"
        TreeNode1.Text = "Searches"
        Me.tvwFolders.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.tvwFolders.Size = New System.Drawing.Size(230, 242)
        Me.tvwFolders.TabIndex = 11
        '
        'pnlFolders
        '
        Me.pnlFolders.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlFolders.Controls.Add(Me.lblFoldersHeader)
        Me.pnlFolders.Controls.Add(Me.tvwFolders)
        Me.pnlFolders.Location = New System.Drawing.Point(8, 138)
        Me.pnlFolders.Name = "pnlFolders"
        Me.pnlFolders.Size = New System.Drawing.Size(240, 272)
        Me.pnlFolders.TabIndex = 15
        '
        'lblFoldersHeader
        '
        Me.lblFoldersHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblFoldersHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblFoldersHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFoldersHeader.ForeColor = System.Drawing.Color.White
        Me.lblFoldersHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblFoldersHeader.Name = "lblFoldersHeader"
        Me.lblFoldersHeader.Size = New System.Drawing.Size(238, 20)
        Me.lblFoldersHeader.TabIndex = 41
        Me.lblFoldersHeader.Text = "Folders"
        Me.lblFoldersHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSearch
        '
        Me.pnlSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearch.Controls.Add(Me.lblDetailsHeader)
        Me.pnlSearch.Controls.Add(Me.txtDescription)
        Me.pnlSearch.Controls.Add(Me.lblName)
        Me.pnlSearch.Controls.Add(Me.lblDesc)
        Me.pnlSearch.Controls.Add(Me.txtName)
        Me.pnlSearch.Location = New System.Drawing.Point(8, 8)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(620, 122)
        Me.pnlSearch.TabIndex = 16
        '
        'lblDetailsHeader
        '
        Me.lblDetailsHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblDetailsHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDetailsHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDetailsHeader.ForeColor = System.Drawing.Color.White
        Me.lblDetailsHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblDetailsHeader.Name = "lblDetailsHeader"
        Me.lblDetailsHeader.Size = New System.Drawing.Size(618, 20)
        Me.lblDetailsHeader.TabIndex = 41
        Me.lblDetailsHeader.Text = "Details"
        Me.lblDetailsHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlSearches
        '
        Me.pnlSearches.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlSearches.Controls.Add(Me.lblSearchesHeader)
        Me.pnlSearches.Controls.Add(Me.lvwSearches)
        Me.pnlSearches.Location = New System.Drawing.Point(254, 138)
        Me.pnlSearches.Name = "pnlSearches"
        Me.pnlSearches.Size = New System.Drawing.Size(374, 272)
        Me.pnlSearches.TabIndex = 17
        '
        'lblSearchesHeader
        '
        Me.lblSearchesHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblSearchesHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSearchesHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchesHeader.ForeColor = System.Drawing.Color.White
        Me.lblSearchesHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblSearchesHeader.Name = "lblSearchesHeader"
        Me.lblSearchesHeader.Size = New System.Drawing.Size(372, 20)
        Me.lblSearchesHeader.TabIndex = 41
        Me.lblSearchesHeader.Text = "Selected Folder Contents"
        Me.lblSearchesHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lvwSearches
        '
        Me.lvwSearches.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwSearches.FullRowSelect = True
        Me.lvwSearches.GridLines = True
        Me.lvwSearches.HideSelection = False
        Me.lvwSearches.Location = New System.Drawing.Point(4, 24)
        Me.lvwSearches.MultiSelect = False
        Me.lvwSearches.Name = "lvwSearches"
        Me.lvwSearches.Size = New System.Drawing.Size(364, 242)
        Me.lvwSearches.TabIndex = 7
        Me.lvwSearches.UseCompatibleStateImageBehavior = False
        Me.lvwSearches.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 137
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Search Group"
        Me.ColumnHeader2.Width = 91
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 113
        '
        'tmrFocus
        '
        '
        'pnlInclude
        '
        Me.pnlInclude.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlInclude.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlInclude.Controls.Add(Me.chkIncludeResults)
        Me.pnlInclude.Location = New System.Drawing.Point(165, 4)
        Me.pnlInclude.Name = "pnlInclude"
        Me.pnlInclude.Size = New System.Drawing.Size(195, 26)
        Me.pnlInclude.TabIndex = 5
        '
        'frmSaveSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightYellow
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(634, 448)
        Me.Controls.Add(Me.pnlSearches)
        Me.Controls.Add(Me.pnlSearch)
        Me.Controls.Add(Me.pnlFolders)
        Me.Controls.Add(Me.pnlCommands)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "frmSaveSearch"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save Search"
        Me.Panel2.ResumeLayout(False)
        Me.pnlCommands.ResumeLayout(False)
        Me.pnlFolders.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlSearches.ResumeLayout(False)
        Me.pnlInclude.ResumeLayout(False)
        Me.pnlInclude.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents pnlBorder As System.Windows.Forms.Panel
    Friend WithEvents btnNewFolder As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents tvwFolders As System.Windows.Forms.TreeView
    Friend WithEvents pnlFolders As System.Windows.Forms.Panel
    Friend WithEvents lblFoldersHeader As System.Windows.Forms.Label
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents lblDetailsHeader As System.Windows.Forms.Label
    Friend WithEvents pnlSearches As System.Windows.Forms.Panel
    Friend WithEvents lblSearchesHeader As System.Windows.Forms.Label
    Friend WithEvents lvwSearches As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tmrFocus As System.Windows.Forms.Timer
    Friend WithEvents chkIncludeResults As System.Windows.Forms.CheckBox
    Friend WithEvents pnlInclude As System.Windows.Forms.Panel
End Class
