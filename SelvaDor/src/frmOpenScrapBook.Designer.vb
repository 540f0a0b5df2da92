<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenScrapBook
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
        Me.btnDeleteBook = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.scMain = New System.Windows.Forms.SplitContainer
        Me.pnlBooks = New System.Windows.Forms.Panel
        Me.lstBooks = New System.Windows.Forms.ListBox
        Me.lblBooksHeader = New System.Windows.Forms.Label
        Me.scRight = New System.Windows.Forms.SplitContainer
        Me.pnlPages = New System.Windows.Forms.Panel
        Me.lstPages = New System.Windows.Forms.ListBox
        Me.lblPagesHeader = New System.Windows.Forms.Label
        Me.pnlPreview = New System.Windows.Forms.Panel
        Me.rtfPreview = New System.Windows.Forms.RichTextBox
        Me.lblPreviewHeader = New System.Windows.Forms.Label
        Me.pnlCommands.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.scMain.Panel1.SuspendLayout()
        Me.scMain.Panel2.SuspendLayout()
        Me.scMain.SuspendLayout()
        Me.pnlBooks.SuspendLayout()
        Me.scRight.Panel1.SuspendLayout()
        Me.scRight.Panel2.SuspendLayout()
        Me.scRight.SuspendLayout()
        Me.pnlPages.SuspendLayout()
        Me.pnlPreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCommands
        '
        Me.pnlCommands.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.pnlCommands.Controls.Add(Me.btnDeleteBook)
        Me.pnlCommands.Controls.Add(Me.Panel2)
        Me.pnlCommands.Controls.Add(Me.Label1)
        Me.pnlCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCommands.Location = New System.Drawing.Point(0, 309)
        Me.pnlCommands.Name = "pnlCommands"
        Me.pnlCommands.Size = New System.Drawing.Size(536, 33)
        Me.pnlCommands.TabIndex = 3
        '
        'btnDeleteBook
        '
        Me.btnDeleteBook.Location = New System.Drawing.Point(4, 5)
        Me.btnDeleteBook.Name = "btnDeleteBook"
        Me.btnDeleteBook.Size = New System.Drawing.Size(132, 24)
        Me.btnDeleteBook.TabIndex = 5
        Me.btnDeleteBook.Text = "Delete Selected Book"
        Me.btnDeleteBook.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnCancel)
        Me.Panel2.Controls.Add(Me.btnOK)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(373, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(163, 32)
        Me.Panel2.TabIndex = 3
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
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(536, 1)
        Me.Label1.TabIndex = 0
        '
        'scMain
        '
        Me.scMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scMain.Location = New System.Drawing.Point(0, 0)
        Me.scMain.Name = "scMain"
        '
        'scMain.Panel1
        '
        Me.scMain.Panel1.Controls.Add(Me.pnlBooks)
        '
        'scMain.Panel2
        '
        Me.scMain.Panel2.Controls.Add(Me.scRight)
        Me.scMain.Size = New System.Drawing.Size(536, 309)
        Me.scMain.SplitterDistance = 178
        Me.scMain.TabIndex = 4
        '
        'pnlBooks
        '
        Me.pnlBooks.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlBooks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlBooks.Controls.Add(Me.lstBooks)
        Me.pnlBooks.Controls.Add(Me.lblBooksHeader)
        Me.pnlBooks.Location = New System.Drawing.Point(4, 4)
        Me.pnlBooks.Name = "pnlBooks"
        Me.pnlBooks.Size = New System.Drawing.Size(171, 302)
        Me.pnlBooks.TabIndex = 54
        '
        'lstBooks
        '
        Me.lstBooks.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstBooks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstBooks.FormattingEnabled = True
        Me.lstBooks.Location = New System.Drawing.Point(0, 22)
        Me.lstBooks.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.lstBooks.Name = "lstBooks"
        Me.lstBooks.Size = New System.Drawing.Size(169, 273)
        Me.lstBooks.Sorted = True
        Me.lstBooks.TabIndex = 47
        '
        'lblBooksHeader
        '
        Me.lblBooksHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblBooksHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblBooksHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBooksHeader.ForeColor = System.Drawing.Color.White
        Me.lblBooksHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblBooksHeader.Name = "lblBooksHeader"
        Me.lblBooksHeader.Size = New System.Drawing.Size(169, 22)
        Me.lblBooksHeader.TabIndex = 46
        Me.lblBooksHeader.Text = "    ScrapBooks"
        Me.lblBooksHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'scRight
        '
        Me.scRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.scRight.Location = New System.Drawing.Point(0, 0)
        Me.scRight.Name = "scRight"
        Me.scRight.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'scRight.Panel1
        '
        Me.scRight.Panel1.Controls.Add(Me.pnlPages)
        '
        'scRight.Panel2
        '
        Me.scRight.Panel2.Controls.Add(Me.pnlPreview)
        Me.scRight.Size = New System.Drawing.Size(354, 309)
        Me.scRight.SplitterDistance = 145
        Me.scRight.TabIndex = 0
        '
        'pnlPages
        '
        Me.pnlPages.BackColor = System.Drawing.Color.White
        Me.pnlPages.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPages.Controls.Add(Me.lstPages)
        Me.pnlPages.Controls.Add(Me.lblPagesHeader)
        Me.pnlPages.Location = New System.Drawing.Point(4, 4)
        Me.pnlPages.Name = "pnlPages"
        Me.pnlPages.Size = New System.Drawing.Size(346, 133)
        Me.pnlPages.TabIndex = 55
        '
        'lstPages
        '
        Me.lstPages.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstPages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPages.FormattingEnabled = True
        Me.lstPages.Location = New System.Drawing.Point(0, 22)
        Me.lstPages.Name = "lstPages"
        Me.lstPages.Size = New System.Drawing.Size(344, 104)
        Me.lstPages.Sorted = True
        Me.lstPages.TabIndex = 49
        '
        'lblPagesHeader
        '
        Me.lblPagesHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblPagesHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPagesHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPagesHeader.ForeColor = System.Drawing.Color.White
        Me.lblPagesHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblPagesHeader.Name = "lblPagesHeader"
        Me.lblPagesHeader.Size = New System.Drawing.Size(344, 22)
        Me.lblPagesHeader.TabIndex = 44
        Me.lblPagesHeader.Text = "Pages"
        Me.lblPagesHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlPreview
        '
        Me.pnlPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreview.Controls.Add(Me.rtfPreview)
        Me.pnlPreview.Controls.Add(Me.lblPreviewHeader)
        Me.pnlPreview.Location = New System.Drawing.Point(4, 4)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(347, 153)
        Me.pnlPreview.TabIndex = 56
        '
        'rtfPreview
        '
        Me.rtfPreview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfPreview.Location = New System.Drawing.Point(0, 22)
        Me.rtfPreview.Name = "rtfPreview"
        Me.rtfPreview.Size = New System.Drawing.Size(345, 129)
        Me.rtfPreview.TabIndex = 50
        Me.rtfPreview.Text = ""
        '
        'lblPreviewHeader
        '
        Me.lblPreviewHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.lblPreviewHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblPreviewHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreviewHeader.ForeColor = System.Drawing.Color.White
        Me.lblPreviewHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblPreviewHeader.Name = "lblPreviewHeader"
        Me.lblPreviewHeader.Size = New System.Drawing.Size(345, 22)
        Me.lblPreviewHeader.TabIndex = 45
        Me.lblPreviewHeader.Text = "Selected Page"
        Me.lblPreviewHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmOpenScrapBook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.ClientSize = New System.Drawing.Size(536, 342)
        Me.Controls.Add(Me.scMain)
        Me.Controls.Add(Me.pnlCommands)
        Me.KeyPreview = True
        Me.Name = "frmOpenScrapBook"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open ScrapBook"
        Me.pnlCommands.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.scMain.Panel1.ResumeLayout(False)
        Me.scMain.Panel2.ResumeLayout(False)
        Me.scMain.ResumeLayout(False)
        Me.pnlBooks.ResumeLayout(False)
        Me.scRight.Panel1.ResumeLayout(False)
        Me.scRight.Panel2.ResumeLayout(False)
        Me.scRight.ResumeLayout(False)
        Me.pnlPages.ResumeLayout(False)
        Me.pnlPreview.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlCommands As System.Windows.Forms.Panel
    Friend WithEvents scMain As System.Windows.Forms.SplitContainer
    Friend WithEvents scRight As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlBooks As System.Windows.Forms.Panel
    Friend WithEvents lstBooks As System.Windows.Forms.ListBox
    Friend WithEvents lblBooksHeader As System.Windows.Forms.Label
    Friend WithEvents pnlPages As System.Windows.Forms.Panel
    Friend WithEvents lblPagesHeader As System.Windows.Forms.Label
    Friend WithEvents pnlPreview As System.Windows.Forms.Panel
    Friend WithEvents lblPreviewHeader As System.Windows.Forms.Label
    Friend WithEvents rtfPreview As System.Windows.Forms.RichTextBox
    Friend WithEvents lstPages As System.Windows.Forms.ListBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteBook As System.Windows.Forms.Button

End Class
