<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmScrapBook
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScrapBook))
        Me.pnlScrapBook = New System.Windows.Forms.Panel
        Me.pnlScraps = New System.Windows.Forms.Panel
        Me.rtfScraps = New System.Windows.Forms.RichTextBox
        Me.tsScrapBook = New System.Windows.Forms.ToolStrip
        Me.tsmFile = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmNew = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmOpen = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintCurrentPage = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintCurrentBook = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintPages = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintSelection = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintPreviewCurrentPage = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintPreviewCurrentBook = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintPreviewPages = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPrintPreviewSelection = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPageSetup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEdit = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmUndo = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRedo = New System.Windows.Forms.ToolStripMenuItem
        Me.tsSep1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmCut = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.tsSep2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmFind = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFindNext = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmReplace = New System.Windows.Forms.ToolStripMenuItem
        Me.tsSep3 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmDateTime = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmFormat = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmFont = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmColor = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAlignment = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAlignLeft = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAlignCenter = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmAlignRight = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmScrapBook = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmAddPage = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmInsertPage = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRemovePage = New System.Windows.Forms.ToolStripMenuItem
        Me.cboBooks = New System.Windows.Forms.ToolStripComboBox
        Me.btnPagePrev = New System.Windows.Forms.ToolStripButton
        Me.cboPages = New System.Windows.Forms.ToolStripComboBox
        Me.btnPageNext = New System.Windows.Forms.ToolStripButton
        Me.tssZoom = New System.Windows.Forms.ToolStripSplitButton
        Me.tsmZoomIn = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoomOut = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmZoom400 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom200 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom150 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom125 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom100 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom75 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmZoom50 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsmZoomCustom = New System.Windows.Forms.ToolStripMenuItem
        Me.btnPaste = New System.Windows.Forms.ToolStripButton
        Me.btnDateStamp = New System.Windows.Forms.ToolStripButton
        Me.FontDialog = New System.Windows.Forms.FontDialog
        Me.ColorDialog = New System.Windows.Forms.ColorDialog
        Me.tmrTopMostEnd = New System.Windows.Forms.Timer(Me.components)
        Me.psdPrint = New System.Windows.Forms.PageSetupDialog
        Me.pdPrint = New System.Drawing.Printing.PrintDocument
        Me.dlgPrint = New System.Windows.Forms.PrintDialog
        Me.dlgPrintPreview = New System.Windows.Forms.PrintPreviewDialog
        Me.pnlScrapBook.SuspendLayout()
        Me.pnlScraps.SuspendLayout()
        Me.tsScrapBook.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlScrapBook
        '
        Me.pnlScrapBook.Controls.Add(Me.pnlScraps)
        Me.pnlScrapBook.Controls.Add(Me.tsScrapBook)
        Me.pnlScrapBook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlScrapBook.Location = New System.Drawing.Point(0, 0)
        Me.pnlScrapBook.Name = "pnlScrapBook"
        Me.pnlScrapBook.Size = New System.Drawing.Size(543, 465)
        Me.pnlScrapBook.TabIndex = 4
        '
        'pnlScraps
        '
        Me.pnlScraps.Controls.Add(Me.rtfScraps)
        Me.pnlScraps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlScraps.Location = New System.Drawing.Point(0, 25)
        Me.pnlScraps.Name = "pnlScraps"
        Me.pnlScraps.Size = New System.Drawing.Size(543, 440)
        Me.pnlScraps.TabIndex = 8
        '
        'rtfScraps
        '
        Me.rtfScraps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtfScraps.HideSelection = False
        Me.rtfScraps.Location = New System.Drawing.Point(0, 0)
        Me.rtfScraps.Name = "rtfScraps"
        Me.rtfScraps.Size = New System.Drawing.Size(543, 440)
        Me.rtfScraps.TabIndex = 3
        Me.rtfScraps.Text = ""
        '
        'tsScrapBook
        '
        Me.tsScrapBook.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tsScrapBook.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tsScrapBook.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFile, Me.tsmEdit, Me.tsmFormat, Me.tsmScrapBook, Me.cboBooks, Me.btnPagePrev, Me.cboPages, Me.btnPageNext, Me.tssZoom, Me.btnPaste, Me.btnDateStamp})
        Me.tsScrapBook.Location = New System.Drawing.Point(0, 0)
        Me.tsScrapBook.Name = "tsScrapBook"
        Me.tsScrapBook.Size = New System.Drawing.Size(543, 25)
        Me.tsScrapBook.TabIndex = 7
        Me.tsScrapBook.Text = "ToolStrip1"
        '
        'tsmFile
        '
        Me.tsmFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNew, Me.tsmOpen, Me.tsmSave, Me.ToolStripMenuItem1, Me.tsmPrint, Me.tsmPrintPreview, Me.tsmPageSetup, Me.ToolStripMenuItem2, Me.ExitToolStripMenuItem})
        Me.tsmFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmFile.Name = "tsmFile"
        Me.tsmFile.ShowDropDownArrow = False
        Me.tsmFile.Size = New System.Drawing.Size(27, 22)
        Me.tsmFile.Text = "File"
        '
        'tsmNew
        '
        Me.tsmNew.Name = "tsmNew"
        Me.tsmNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.tsmNew.Size = New System.Drawing.Size(204, 22)
        Me.tsmNew.Text = "&New ScrapBook"
        '
        'tsmOpen
        '
        Me.tsmOpen.Name = "tsmOpen"
        Me.tsmOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsmOpen.Size = New System.Drawing.Size(204, 22)
        Me.tsmOpen.Text = "&Open ScrapBook"
        '
        'tsmSave
        '
        Me.tsmSave.Name = "tsmSave"
        Me.tsmSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsmSave.Size = New System.Drawing.Size(204, 22)
        Me.tsmSave.Text = "&Save ScrapBook"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(201, 6)
        '
        'tsmPrint
        '
        Me.tsmPrint.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPrintCurrentPage, Me.tsmPrintCurrentBook, Me.tsmPrintPages, Me.tsmPrintSelection})
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.Size = New System.Drawing.Size(204, 22)
        Me.tsmPrint.Text = "&Print"
        '
        'tsmPrintCurrentPage
        '
        Me.tsmPrintCurrentPage.Name = "tsmPrintCurrentPage"
        Me.tsmPrintCurrentPage.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.tsmPrintCurrentPage.Size = New System.Drawing.Size(199, 22)
        Me.tsmPrintCurrentPage.Text = "Current Page..."
        '
        'tsmPrintCurrentBook
        '
        Me.tsmPrintCurrentBook.Name = "tsmPrintCurrentBook"
        Me.tsmPrintCurrentBook.Size = New System.Drawing.Size(199, 22)
        Me.tsmPrintCurrentBook.Text = "Current Book..."
        '
        'tsmPrintPages
        '
        Me.tsmPrintPages.Name = "tsmPrintPages"
        Me.tsmPrintPages.Size = New System.Drawing.Size(199, 22)
        Me.tsmPrintPages.Text = "Pages..."
        '
        'tsmPrintSelection
        '
        Me.tsmPrintSelection.Name = "tsmPrintSelection"
        Me.tsmPrintSelection.Size = New System.Drawing.Size(199, 22)
        Me.tsmPrintSelection.Text = "Selection..."
        '
        'tsmPrintPreview
        '
        Me.tsmPrintPreview.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmPrintPreviewCurrentPage, Me.tsmPrintPreviewCurrentBook, Me.tsmPrintPreviewPages, Me.tsmPrintPreviewSelection})
        Me.tsmPrintPreview.Name = "tsmPrintPreview"
        Me.tsmPrintPreview.Size = New System.Drawing.Size(204, 22)
        Me.tsmPrintPreview.Text = "Print Pre&view"
        '
        'tsmPrintPreviewCurrentPage
        '
        Me.tsmPrintPreviewCurrentPage.Name = "tsmPrintPreviewCurrentPage"
        Me.tsmPrintPreviewCurrentPage.Size = New System.Drawing.Size(161, 22)
        Me.tsmPrintPreviewCurrentPage.Text = "Current Page..."
        '
        'tsmPrintPreviewCurrentBook
        '
        Me.tsmPrintPreviewCurrentBook.Name = "tsmPrintPreviewCurrentBook"
        Me.tsmPrintPreviewCurrentBook.Size = New System.Drawing.Size(161, 22)
        Me.tsmPrintPreviewCurrentBook.Text = "Current Book..."
        '
        'tsmPrintPreviewPages
        '
        Me.tsmPrintPreviewPages.Name = "tsmPrintPreviewPages"
        Me.tsmPrintPreviewPages.Size = New System.Drawing.Size(161, 22)
        Me.tsmPrintPreviewPages.Text = "Pages..."
        '
        'tsmPrintPreviewSelection
        '
        Me.tsmPrintPreviewSelection.Name = "tsmPrintPreviewSelection"
        Me.tsmPrintPreviewSelection.Size = New System.Drawing.Size(161, 22)
        Me.tsmPrintPreviewSelection.Text = "Selection..."
        '
        'tsmPageSetup
        '
        Me.tsmPageSetup.Name = "tsmPageSetup"
        Me.tsmPageSetup.Size = New System.Drawing.Size(204, 22)
        Me.tsmPageSetup.Text = "Page Setup..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(201, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'tsmEdit
        '
        Me.tsmEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmUndo, Me.tsmRedo, Me.tsSep1, Me.tsmCut, Me.tsmCopy, Me.tsmPaste, Me.tsmDelete, Me.tsSep2, Me.tsmFind, Me.tsmFindNext, Me.tsmReplace, Me.tsSep3, Me.tsmSelectAll, Me.tsmDateTime})
        Me.tsmEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmEdit.Name = "tsmEdit"
        Me.tsmEdit.ShowDropDownArrow = False
        Me.tsmEdit.Size = New System.Drawing.Size(29, 22)
        Me.tsmEdit.Text = "Edit"
        '
        'tsmUndo
        '
        Me.tsmUndo.Name = "tsmUndo"
        Me.tsmUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.tsmUndo.Size = New System.Drawing.Size(173, 22)
        Me.tsmUndo.Text = "&Undo"
        '
        'tsmRedo
        '
        Me.tsmRedo.Name = "tsmRedo"
        Me.tsmRedo.Size = New System.Drawing.Size(173, 22)
        Me.tsmRedo.Text = "&Redo"
        '
        'tsSep1
        '
        Me.tsSep1.Name = "tsSep1"
        Me.tsSep1.Size = New System.Drawing.Size(170, 6)
        '
        'tsmCut
        '
        Me.tsmCut.Name = "tsmCut"
        Me.tsmCut.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.tsmCut.Size = New System.Drawing.Size(173, 22)
        Me.tsmCut.Text = "Cu&t"
        '
        'tsmCopy
        '
        Me.tsmCopy.Name = "tsmCopy"
        Me.tsmCopy.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.tsmCopy.Size = New System.Drawing.Size(173, 22)
        Me.tsmCopy.Text = "&Copy"
        '
        'tsmPaste
        '
        Me.tsmPaste.Name = "tsmPaste"
        Me.tsmPaste.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.tsmPaste.Size = New System.Drawing.Size(173, 22)
        Me.tsmPaste.Text = "&Paste"
        '
        'tsmDelete
        '
        Me.tsmDelete.Name = "tsmDelete"
        Me.tsmDelete.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.tsmDelete.Size = New System.Drawing.Size(173, 22)
        Me.tsmDelete.Text = "&Delete"
        '
        'tsSep2
        '
        Me.tsSep2.Name = "tsSep2"
        Me.tsSep2.Size = New System.Drawing.Size(170, 6)
        '
        'tsmFind
        '
        Me.tsmFind.Name = "tsmFind"
        Me.tsmFind.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.tsmFind.Size = New System.Drawing.Size(173, 22)
        Me.tsmFind.Text = "&Find"
        '
        'tsmFindNext
        '
        Me.tsmFindNext.Name = "tsmFindNext"
        Me.tsmFindNext.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.tsmFindNext.Size = New System.Drawing.Size(173, 22)
        Me.tsmFindNext.Text = "Find &Next"
        '
        'tsmReplace
        '
        Me.tsmReplace.Name = "tsmReplace"
        Me.tsmReplace.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.tsmReplace.Size = New System.Drawing.Size(173, 22)
        Me.tsmReplace.Text = "R&eplace"
        '
        'tsSep3
        '
        Me.tsSep3.Name = "tsSep3"
        Me.tsSep3.Size = New System.Drawing.Size(170, 6)
        '
        'tsmSelectAll
        '
        Me.tsmSelectAll.Name = "tsmSelectAll"
        Me.tsmSelectAll.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.tsmSelectAll.Size = New System.Drawing.Size(173, 22)
        Me.tsmSelectAll.Text = "&Select All"
        '
        'tsmDateTime
        '
        Me.tsmDateTime.Name = "tsmDateTime"
        Me.tsmDateTime.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.tsmDateTime.Size = New System.Drawing.Size(173, 22)
        Me.tsmDateTime.Text = "&Time/Date"
        '
        'tsmFormat
        '
        Me.tsmFormat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmFormat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmFont, Me.tsmColor, Me.tsmAlignment})
        Me.tsmFormat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmFormat.Name = "tsmFormat"
        Me.tsmFormat.ShowDropDownArrow = False
        Me.tsmFormat.Size = New System.Drawing.Size(45, 22)
        Me.tsmFormat.Text = "Format"
        '
        'tsmFont
        '
        Me.tsmFont.Name = "tsmFont"
        Me.tsmFont.Size = New System.Drawing.Size(132, 22)
        Me.tsmFont.Text = "&Font..."
        '
        'tsmColor
        '
        Me.tsmColor.Name = "tsmColor"
        Me.tsmColor.Size = New System.Drawing.Size(132, 22)
        Me.tsmColor.Text = "&Color..."
        '
        'tsmAlignment
        '
        Me.tsmAlignment.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAlignLeft, Me.tsmAlignCenter, Me.tsmAlignRight})
        Me.tsmAlignment.Name = "tsmAlignment"
        Me.tsmAlignment.Size = New System.Drawing.Size(132, 22)
        Me.tsmAlignment.Text = "&Alignment"
        '
        'tsmAlignLeft
        '
        Me.tsmAlignLeft.Name = "tsmAlignLeft"
        Me.tsmAlignLeft.Size = New System.Drawing.Size(118, 22)
        Me.tsmAlignLeft.Tag = "1"
        Me.tsmAlignLeft.Text = "Left"
        '
        'tsmAlignCenter
        '
        Me.tsmAlignCenter.Name = "tsmAlignCenter"
        Me.tsmAlignCenter.Size = New System.Drawing.Size(118, 22)
        Me.tsmAlignCenter.Tag = "2"
        Me.tsmAlignCenter.Text = "Center"
        '
        'tsmAlignRight
        '
        Me.tsmAlignRight.Name = "tsmAlignRight"
        Me.tsmAlignRight.Size = New System.Drawing.Size(118, 22)
        Me.tsmAlignRight.Tag = "3"
        Me.tsmAlignRight.Text = "Right"
        '
        'tsmScrapBook
        '
        Me.tsmScrapBook.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsmScrapBook.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAddPage, Me.tsmInsertPage, Me.tsmRemovePage})
        Me.tsmScrapBook.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsmScrapBook.Name = "tsmScrapBook"
        Me.tsmScrapBook.ShowDropDownArrow = False
        Me.tsmScrapBook.Size = New System.Drawing.Size(61, 22)
        Me.tsmScrapBook.Text = "ScrapBook"
        '
        'tsmAddPage
        '
        Me.tsmAddPage.Name = "tsmAddPage"
        Me.tsmAddPage.Size = New System.Drawing.Size(151, 22)
        Me.tsmAddPage.Text = "&Add Page"
        '
        'tsmInsertPage
        '
        Me.tsmInsertPage.Name = "tsmInsertPage"
        Me.tsmInsertPage.Size = New System.Drawing.Size(151, 22)
        Me.tsmInsertPage.Text = "&Insert Page"
        '
        'tsmRemovePage
        '
        Me.tsmRemovePage.Name = "tsmRemovePage"
        Me.tsmRemovePage.Size = New System.Drawing.Size(151, 22)
        Me.tsmRemovePage.Text = "&Remove Page"
        '
        'cboBooks
        '
        Me.cboBooks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBooks.Name = "cboBooks"
        Me.cboBooks.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.cboBooks.Size = New System.Drawing.Size(75, 25)
        '
        'btnPagePrev
        '
        Me.btnPagePrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPagePrev.Image = My.Resources.Resources.Back
        Me.btnPagePrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPagePrev.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.btnPagePrev.Name = "btnPagePrev"
        Me.btnPagePrev.Size = New System.Drawing.Size(23, 22)
        '
        'cboPages
        '
        Me.cboPages.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPages.Name = "cboPages"
        Me.cboPages.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.cboPages.Size = New System.Drawing.Size(75, 25)
        '
        'btnPageNext
        '
        Me.btnPageNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPageNext.Image = My.Resources.Resources.Forward
        Me.btnPageNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPageNext.Name = "btnPageNext"
        Me.btnPageNext.Size = New System.Drawing.Size(23, 22)
        '
        'tssZoom
        '
        Me.tssZoom.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tssZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmZoomIn, Me.tsmZoomOut, Me.ToolStripSeparator1, Me.tsmZoom400, Me.tsmZoom200, Me.tsmZoom150, Me.tsmZoom125, Me.tsmZoom100, Me.tsmZoom75, Me.tsmZoom50, Me.ToolStripSeparator2, Me.tsmZoomCustom})
        Me.tssZoom.Image = My.Resources.Resources.MagGlass2
        Me.tssZoom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tssZoom.Name = "tssZoom"
        Me.tssZoom.Size = New System.Drawing.Size(68, 22)
        Me.tssZoom.Text = "100%"
        '
        'tsmZoomIn
        '
        Me.tsmZoomIn.Name = "tsmZoomIn"
        Me.tsmZoomIn.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoomIn.Text = "Zoom In"
        '
        'tsmZoomOut
        '
        Me.tsmZoomOut.Name = "tsmZoomOut"
        Me.tsmZoomOut.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoomOut.Text = "Zoom Out"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(130, 6)
        '
        'tsmZoom400
        '
        Me.tsmZoom400.Name = "tsmZoom400"
        Me.tsmZoom400.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom400.Tag = "4"
        Me.tsmZoom400.Text = "400%"
        '
        'tsmZoom200
        '
        Me.tsmZoom200.Name = "tsmZoom200"
        Me.tsmZoom200.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom200.Tag = "2"
        Me.tsmZoom200.Text = "200%"
        '
        'tsmZoom150
        '
        Me.tsmZoom150.Name = "tsmZoom150"
        Me.tsmZoom150.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom150.Tag = "1.5"
        Me.tsmZoom150.Text = "150%"
        '
        'tsmZoom125
        '
        Me.tsmZoom125.Name = "tsmZoom125"
        Me.tsmZoom125.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom125.Tag = "1.25"
        Me.tsmZoom125.Text = "125%"
        '
        'tsmZoom100
        '
        Me.tsmZoom100.Name = "tsmZoom100"
        Me.tsmZoom100.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom100.Tag = "1"
        Me.tsmZoom100.Text = "100%"
        '
        'tsmZoom75
        '
        Me.tsmZoom75.Name = "tsmZoom75"
        Me.tsmZoom75.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom75.Tag = "0.75"
        Me.tsmZoom75.Text = "75%"
        '
        'tsmZoom50
        '
        Me.tsmZoom50.Name = "tsmZoom50"
        Me.tsmZoom50.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoom50.Tag = "0.5"
        Me.tsmZoom50.Text = "50%"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(130, 6)
        '
        'tsmZoomCustom
        '
        Me.tsmZoomCustom.Name = "tsmZoomCustom"
        Me.tsmZoomCustom.Size = New System.Drawing.Size(133, 22)
        Me.tsmZoomCustom.Text = "Custom..."
        '
        'btnPaste
        '
        Me.btnPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPaste.Image = CType(resources.GetObject("btnPaste.Image"), System.Drawing.Image)
        Me.btnPaste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Size = New System.Drawing.Size(23, 22)
        Me.btnPaste.Text = "&Paste"
        '
        'btnDateStamp
        '
        Me.btnDateStamp.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.btnDateStamp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDateStamp.Image = My.Resources.Resources.Calendar
        Me.btnDateStamp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDateStamp.Name = "btnDateStamp"
        Me.btnDateStamp.Size = New System.Drawing.Size(23, 22)
        Me.btnDateStamp.ToolTipText = "Time/Date Stamp"
        '
        'tmrTopMostEnd
        '
        Me.tmrTopMostEnd.Interval = 1000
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
        'dlgPrintPreview
        '
        Me.dlgPrintPreview.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.dlgPrintPreview.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.dlgPrintPreview.ClientSize = New System.Drawing.Size(400, 300)
        Me.dlgPrintPreview.Document = Me.pdPrint
        Me.dlgPrintPreview.Enabled = True
        Me.dlgPrintPreview.Icon = CType(resources.GetObject("dlgPrintPreview.Icon"), System.Drawing.Icon)
        Me.dlgPrintPreview.Name = "dlgPrintPreview"
        Me.dlgPrintPreview.Visible = False
        '
        'frmScrapBook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(86, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(543, 465)
        Me.Controls.Add(Me.pnlScrapBook)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmScrapBook"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "selvaDor - ScrapBook"
        Me.pnlScrapBook.ResumeLayout(False)
        Me.pnlScrapBook.PerformLayout()
        Me.pnlScraps.ResumeLayout(False)
        Me.tsScrapBook.ResumeLayout(False)
        Me.tsScrapBook.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlScrapBook As System.Windows.Forms.Panel
    Friend WithEvents pnlScraps As System.Windows.Forms.Panel
    Friend WithEvents rtfScraps As System.Windows.Forms.RichTextBox
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog As System.Windows.Forms.ColorDialog
    Friend WithEvents tsScrapBook As System.Windows.Forms.ToolStrip
    Friend WithEvents tsmFile As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEdit As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmFind As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFindNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmReplace As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsSep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDateTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmFormat As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmFont As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmColor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmScrapBook As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmAddPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmInsertPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmRemovePage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboBooks As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnPagePrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboPages As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnPageNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tssZoom As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmZoom400 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoom200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoom150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoom125 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoom100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoom75 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmZoom50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmZoomCustom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDateStamp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tmrTopMostEnd As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAlignment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAlignLeft As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAlignCenter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAlignRight As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents psdPrint As System.Windows.Forms.PageSetupDialog
    Friend WithEvents pdPrint As System.Drawing.Printing.PrintDocument
    Friend WithEvents dlgPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents dlgPrintPreview As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents tsmPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPageSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmPrintCurrentPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintCurrentBook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintPages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintPreviewCurrentPage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintPreviewCurrentBook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintPreviewPages As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrintPreviewSelection As System.Windows.Forms.ToolStripMenuItem
End Class
