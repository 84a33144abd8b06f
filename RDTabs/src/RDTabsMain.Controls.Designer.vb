Partial Class RDTabsMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabManagerMain As RDTabPanelManager
    Friend WithEvents MenuStripTop As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItemConnectionTopLevel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelMenu As System.Windows.Forms.Panel
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutRemoteDesktopTabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FullScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBoxFullScreen As System.Windows.Forms.PictureBox
    Friend WithEvents ComboBoxConnectToNewTab As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBoxFSMinimize As System.Windows.Forms.PictureBox
    Friend WithEvents CloseActiveTabToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBoxFSHideMenuBar As System.Windows.Forms.PictureBox
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerAutoCheck As System.Windows.Forms.Timer
    Friend WithEvents PictureBoxUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTipUpdate As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBoxFSExitRDTabs As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DonateToSupportRDTabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NorveTecMusicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RDTabsWebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RDTabsForumsTechnicalSupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
