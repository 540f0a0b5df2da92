Partial Class frmMiniFind
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmrFirstFocus As System.Windows.Forms.Timer
    Friend WithEvents pbProviderFilter As System.Windows.Forms.PictureBox
    Friend WithEvents pnlProviderFilterLeft As System.Windows.Forms.Panel
    Friend WithEvents tsProviders As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsSep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmRemoveFromQuickList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsDropList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmAddToQuickList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmManageQuicklistD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSiteRank As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tscCategories As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsmResultsFireFox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmResultsOpera As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrGroup As System.Windows.Forms.Timer
    Friend WithEvents tsmMainMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmScrapBook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmResultsFlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmResultsUser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGroupMembersQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGroupMembersD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmResultsChrome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmShowQuickListD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmEditGroupD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAddGroupD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmShowDropList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmEditGroupQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmNewGroupQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmCheckForUpdates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbUser1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmSearchMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearchModeSimple As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearchModeAdvanced As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearchOMatic As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmSearchForms As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmScriptBuilder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteGroupQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDeleteGroupD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmGroupList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrTimeOut As System.Windows.Forms.Timer
    Friend WithEvents tsmSearchModeHybrid As System.Windows.Forms.ToolStripMenuItem

End Class
