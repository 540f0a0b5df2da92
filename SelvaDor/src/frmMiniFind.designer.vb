Partial Class frmMiniFind
    Inherits System.Windows.Forms.Form

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents tsTopRight As System.Windows.Forms.ToolStrip
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents pbTop As System.Windows.Forms.PictureBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlTopRight As System.Windows.Forms.Panel
    Friend WithEvents pbBottom As System.Windows.Forms.PictureBox
    Friend WithEvents pnlCenter As System.Windows.Forms.Panel
    Friend WithEvents pnlMenu As System.Windows.Forms.Panel
    Friend WithEvents cboSearchFor As System.Windows.Forms.ComboBox
    Friend WithEvents tsbExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlSearchButton As System.Windows.Forms.Panel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlToolstripBottom As System.Windows.Forms.Panel
    Friend WithEvents tsUser As System.Windows.Forms.ToolStrip
    Friend WithEvents mnuAdvanced As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbFindWords As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbFilterResults As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbMoreFilters As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents pnlFind As System.Windows.Forms.Panel
    Friend WithEvents cboNotWords As System.Windows.Forms.ComboBox
    Friend WithEvents cboAnyWords As System.Windows.Forms.ComboBox
    Friend WithEvents cboExactPhrase As System.Windows.Forms.ComboBox
    Friend WithEvents cboAllWords As System.Windows.Forms.ComboBox
    Friend WithEvents lblExactPhrase As System.Windows.Forms.Label
    Friend WithEvents lblAnyWords As System.Windows.Forms.Label
    Friend WithEvents lblNotWords As System.Windows.Forms.Label
    Friend WithEvents lblAllWords As System.Windows.Forms.Label
    Friend WithEvents pnlMoreFilters As System.Windows.Forms.Panel
    Friend WithEvents cboLinksTo As System.Windows.Forms.ComboBox
    Friend WithEvents lblDomain As System.Windows.Forms.Label
    Friend WithEvents cboFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblFormat As System.Windows.Forms.Label
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents cboDomain As System.Windows.Forms.ComboBox
    Friend WithEvents lblLinksTo As System.Windows.Forms.Label
    Friend WithEvents pnlFilters As System.Windows.Forms.Panel
End Class
