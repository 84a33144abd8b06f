Partial Class RDTabsMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RDTabsMain))
        Me.MenuStripTop = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItemConnectionTopLevel = New System.Windows.Forms.ToolStripMenuItem
        Me.NewTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InActivePaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.InNewPaneToTheRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InNewPaneToTheLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InNewPaneAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InNewPaneBelowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.DetachedFloatingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewDetachedFloatingTabPaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ConnectionThumbnailSelectorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FullScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowHideMenuBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveCurrentTabToFavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReconnectTheActiveTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisconnectFromActiveTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseActiveTabToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAllTabsInActivePaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAllTabsAndTabPanesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoteComputerInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MicrosoftTerminalServicesManagerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.RDTabsUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ProfileCleanupUtilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.DefaultConnectionPropertiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ListAllSysKeysToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewConsoleWindowOutputToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RDTabsForumsTechnicalSupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.NorveTecMusicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.DonateToSupportRDTabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RDTabsWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutRemoteDesktopTabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ComboBoxConnectToNewTab = New System.Windows.Forms.ComboBox
        Me.PanelMenu = New System.Windows.Forms.Panel
        Me.LabelEscapeNotify = New System.Windows.Forms.Label
        Me.PictureBoxButtonSeparator = New System.Windows.Forms.PictureBox
        Me.PictureBoxFSHideMenuBar = New System.Windows.Forms.PictureBox
        Me.PictureBoxFSExitRDTabs = New System.Windows.Forms.PictureBox
        Me.PictureBoxFSMinimize = New System.Windows.Forms.PictureBox
        Me.PictureBoxUpdate = New System.Windows.Forms.PictureBox
        Me.PictureBoxTabSelector = New System.Windows.Forms.PictureBox
        Me.PictureBoxFullScreen = New System.Windows.Forms.PictureBox
        Me.PanelHiddenMenu = New System.Windows.Forms.Panel
        Me.TimerAutoCheck = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipUpdate = New System.Windows.Forms.ToolTip(Me.components)
        Me.TimerHideEscapeNotify = New System.Windows.Forms.Timer(Me.components)
        Me.TimerPostLoadOptions = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIconRDTabs = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStripNotifyIcon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ShowRDTabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoteComputerInformationToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitRDTabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TimerDetectLatestRDP = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipNotifyIcon = New System.Windows.Forms.ToolTip(Me.components)
        Me.ThumbnailChooserMain = New NorveTec.TabSelector.ThumbnailChooser
        Me.TimerSuppressDoubleKeypress = New System.Windows.Forms.Timer(Me.components)
        Me.TabManagerMain = New RDTabPanelManager
        Me.MenuStripTop.SuspendLayout()
        Me.PanelMenu.SuspendLayout()
        CType(Me.PictureBoxButtonSeparator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFSHideMenuBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFSExitRDTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFSMinimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxTabSelector, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFullScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripNotifyIcon.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStripTop
        '
        Me.MenuStripTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MenuStripTop.GripMargin = New System.Windows.Forms.Padding(0)
        Me.MenuStripTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemConnectionTopLevel, Me.FavoritesToolStripMenuItem, Me.ToolToolStripMenuItem, Me.TabsToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuStripTop.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripTop.Name = "MenuStripTop"
        Me.MenuStripTop.Padding = New System.Windows.Forms.Padding(0)
        Me.MenuStripTop.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStripTop.Size = New System.Drawing.Size(782, 22)
        Me.MenuStripTop.TabIndex = 0
        Me.MenuStripTop.Text = "MenuStripTop"
        '
        'ToolStripMenuItemConnectionTopLevel
        '
        Me.ToolStripMenuItemConnectionTopLevel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewTabToolStripMenuItem, Me.NewDetachedFloatingTabPaneToolStripMenuItem, Me.ToolStripSeparator6, Me.ConnectionThumbnailSelectorToolStripMenuItem, Me.FullScreenToolStripMenuItem, Me.ShowHideMenuBarToolStripMenuItem, Me.ToolStripSeparator2, Me.SaveCurrentTabToFavoritesToolStripMenuItem, Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem, Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem, Me.ReconnectTheActiveTabToolStripMenuItem, Me.DisconnectFromActiveTabToolStripMenuItem, Me.CloseActiveTabToolStripMenuItem1, Me.ToolStripSeparator1, Me.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem, Me.CloseAllTabsInActivePaneToolStripMenuItem, Me.CloseAllTabsAndTabPanesToolStripMenuItem, Me.ToolStripSeparator3, Me.ExitToolStripMenuItem})
        Me.ToolStripMenuItemConnectionTopLevel.Name = "ToolStripMenuItemConnectionTopLevel"
        Me.ToolStripMenuItemConnectionTopLevel.Size = New System.Drawing.Size(81, 22)
        Me.ToolStripMenuItemConnectionTopLevel.Text = "&Connection"
        '
        'NewTabToolStripMenuItem
        '
        Me.NewTabToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InActivePaneToolStripMenuItem, Me.ToolStripSeparator4, Me.InNewPaneToTheRightToolStripMenuItem, Me.InNewPaneToTheLeftToolStripMenuItem, Me.InNewPaneAboveToolStripMenuItem, Me.InNewPaneBelowToolStripMenuItem, Me.ToolStripSeparator5, Me.DetachedFloatingToolStripMenuItem})
        Me.NewTabToolStripMenuItem.Image = CType(resources.GetObject("NewTabToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewTabToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewTabToolStripMenuItem.Name = "NewTabToolStripMenuItem"
        Me.NewTabToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.NewTabToolStripMenuItem.Text = "&New Tab"
        '
        'InActivePaneToolStripMenuItem
        '
        Me.InActivePaneToolStripMenuItem.Name = "InActivePaneToolStripMenuItem"
        Me.InActivePaneToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.InActivePaneToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.InActivePaneToolStripMenuItem.Text = "&In Active Pane"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(274, 6)
        '
        'InNewPaneToTheRightToolStripMenuItem
        '
        Me.InNewPaneToTheRightToolStripMenuItem.Name = "InNewPaneToTheRightToolStripMenuItem"
        Me.InNewPaneToTheRightToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.InNewPaneToTheRightToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.InNewPaneToTheRightToolStripMenuItem.Text = "In New Pane to the &Right"
        '
        'InNewPaneToTheLeftToolStripMenuItem
        '
        Me.InNewPaneToTheLeftToolStripMenuItem.Name = "InNewPaneToTheLeftToolStripMenuItem"
        Me.InNewPaneToTheLeftToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.InNewPaneToTheLeftToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.InNewPaneToTheLeftToolStripMenuItem.Text = "In New Pane to the &Left"
        '
        'InNewPaneAboveToolStripMenuItem
        '
        Me.InNewPaneAboveToolStripMenuItem.Name = "InNewPaneAboveToolStripMenuItem"
        Me.InNewPaneAboveToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.InNewPaneAboveToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.InNewPaneAboveToolStripMenuItem.Text = "In New Pane &Above"
        '
        'InNewPaneBelowToolStripMenuItem
        '
        Me.InNewPaneBelowToolStripMenuItem.Name = "InNewPaneBelowToolStripMenuItem"
        Me.InNewPaneBelowToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D4), System.Windows.Forms.Keys)
        Me.InNewPaneBelowToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.InNewPaneBelowToolStripMenuItem.Text = "In New Pane &Below"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(274, 6)
        '
        'DetachedFloatingToolStripMenuItem
        '
        Me.DetachedFloatingToolStripMenuItem.Name = "DetachedFloatingToolStripMenuItem"
        Me.DetachedFloatingToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D0), System.Windows.Forms.Keys)
        Me.DetachedFloatingToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
        Me.DetachedFloatingToolStripMenuItem.Text = "&Detached (Floating)"
        '
        'NewDetachedFloatingTabPaneToolStripMenuItem
        '
        Me.NewDetachedFloatingTabPaneToolStripMenuItem.Image = My.Resources.Resources.add_panel
        Me.NewDetachedFloatingTabPaneToolStripMenuItem.Name = "NewDetachedFloatingTabPaneToolStripMenuItem"
        Me.NewDetachedFloatingTabPaneToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewDetachedFloatingTabPaneToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.NewDetachedFloatingTabPaneToolStripMenuItem.Text = "Ne&w Detached (Floating) Tab Panel"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(365, 6)
        '
        'ConnectionThumbnailSelectorToolStripMenuItem
        '
        Me.ConnectionThumbnailSelectorToolStripMenuItem.Image = My.Resources.Resources.ThumbnailView
        Me.ConnectionThumbnailSelectorToolStripMenuItem.Name = "ConnectionThumbnailSelectorToolStripMenuItem"
        Me.ConnectionThumbnailSelectorToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.ConnectionThumbnailSelectorToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.ConnectionThumbnailSelectorToolStripMenuItem.Text = "C&onnection Thumbnail Selector"
        '
        'FullScreenToolStripMenuItem
        '
        Me.FullScreenToolStripMenuItem.Image = My.Resources.Resources.ToggleFullScreen
        Me.FullScreenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.FullScreenToolStripMenuItem.Name = "FullScreenToolStripMenuItem"
        Me.FullScreenToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.FullScreenToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.FullScreenToolStripMenuItem.Text = "&Full Screen"
        '
        'ShowHideMenuBarToolStripMenuItem
        '
        Me.ShowHideMenuBarToolStripMenuItem.Enabled = False
        Me.ShowHideMenuBarToolStripMenuItem.Image = My.Resources.Resources.FS_Collapse
        Me.ShowHideMenuBarToolStripMenuItem.Name = "ShowHideMenuBarToolStripMenuItem"
        Me.ShowHideMenuBarToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.ShowHideMenuBarToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.ShowHideMenuBarToolStripMenuItem.Text = "&Hide Menu Bar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(365, 6)
        '
        'SaveCurrentTabToFavoritesToolStripMenuItem
        '
        Me.SaveCurrentTabToFavoritesToolStripMenuItem.Enabled = False
        Me.SaveCurrentTabToFavoritesToolStripMenuItem.Image = My.Resources.Resources.new_add_favorite
        Me.SaveCurrentTabToFavoritesToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.SaveCurrentTabToFavoritesToolStripMenuItem.Name = "SaveCurrentTabToFavoritesToolStripMenuItem"
        Me.SaveCurrentTabToFavoritesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.SaveCurrentTabToFavoritesToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.SaveCurrentTabToFavoritesToolStripMenuItem.Text = "&Save Active Tab to Favorites"
        '
        'ScreenCaptureActiveTabToClipboardToolStripMenuItem
        '
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem.Enabled = False
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem.Image = My.Resources.Resources.camera
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem.Name = "ScreenCaptureActiveTabToClipboardToolStripMenuItem"
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem.Text = "Screen Capture Active Tab to Clip&board"
        '
        'ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem
        '
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Enabled = False
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Image = My.Resources.Resources.camera_region
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Name = "ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem"
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Text = "Screen Capture Re&gion of Active Tab to Clipboard"
        '
        'ReconnectTheActiveTabToolStripMenuItem
        '
        Me.ReconnectTheActiveTabToolStripMenuItem.Enabled = False
        Me.ReconnectTheActiveTabToolStripMenuItem.Image = My.Resources.Resources.new_reconnect
        Me.ReconnectTheActiveTabToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ReconnectTheActiveTabToolStripMenuItem.Name = "ReconnectTheActiveTabToolStripMenuItem"
        Me.ReconnectTheActiveTabToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.ReconnectTheActiveTabToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.ReconnectTheActiveTabToolStripMenuItem.Text = "&Reconnect Active Tab"
        '
        'DisconnectFromActiveTabToolStripMenuItem
        '
        Me.DisconnectFromActiveTabToolStripMenuItem.Enabled = False
        Me.DisconnectFromActiveTabToolStripMenuItem.Image = My.Resources.Resources.stopbox
        Me.DisconnectFromActiveTabToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DisconnectFromActiveTabToolStripMenuItem.Name = "DisconnectFromActiveTabToolStripMenuItem"
        Me.DisconnectFromActiveTabToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.DisconnectFromActiveTabToolStripMenuItem.Text = "&Disconnect Active Tab"
        '
        'CloseActiveTabToolStripMenuItem1
        '
        Me.CloseActiveTabToolStripMenuItem1.Image = My.Resources.Resources.CloseTab2
        Me.CloseActiveTabToolStripMenuItem1.Name = "CloseActiveTabToolStripMenuItem1"
        Me.CloseActiveTabToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.CloseActiveTabToolStripMenuItem1.Size = New System.Drawing.Size(368, 22)
        Me.CloseActiveTabToolStripMenuItem1.Text = "&Close Active Tab"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(365, 6)
        '
        'CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem
        '
        Me.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.Name = "CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem"
        Me.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.Text = "Close All Tabs in Active Pane &Except Active Tab"
        '
        'CloseAllTabsInActivePaneToolStripMenuItem
        '
        Me.CloseAllTabsInActivePaneToolStripMenuItem.Name = "CloseAllTabsInActivePaneToolStripMenuItem"
        Me.CloseAllTabsInActivePaneToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.CloseAllTabsInActivePaneToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.CloseAllTabsInActivePaneToolStripMenuItem.Text = "Close All Tabs in Active &Pane"
        '
        'CloseAllTabsAndTabPanesToolStripMenuItem
        '
        Me.CloseAllTabsAndTabPanesToolStripMenuItem.Name = "CloseAllTabsAndTabPanesToolStripMenuItem"
        Me.CloseAllTabsAndTabPanesToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.CloseAllTabsAndTabPanesToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.CloseAllTabsAndTabPanesToolStripMenuItem.Text = "Close &All Tabs in all Tab Panels"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(365, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = My.Resources.Resources.RedX
        Me.ExitToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(368, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'FavoritesToolStripMenuItem
        '
        Me.FavoritesToolStripMenuItem.Name = "FavoritesToolStripMenuItem"
        Me.FavoritesToolStripMenuItem.Size = New System.Drawing.Size(66, 22)
        Me.FavoritesToolStripMenuItem.Text = "&Favorites"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoteComputerInformationToolStripMenuItem, Me.MicrosoftTerminalServicesManagerToolStripMenuItem, Me.ToolStripSeparator8, Me.RDTabsUpdateToolStripMenuItem, Me.ProfileCleanupUtilityToolStripMenuItem, Me.ToolStripSeparator11, Me.DefaultConnectionPropertiesToolStripMenuItem, Me.OptionsToolStripMenuItem})
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(48, 22)
        Me.ToolToolStripMenuItem.Text = "&Tools"
        '
        'RemoteComputerInformationToolStripMenuItem
        '
        Me.RemoteComputerInformationToolStripMenuItem.Image = My.Resources.Resources.ComputerInformation
        Me.RemoteComputerInformationToolStripMenuItem.Name = "RemoteComputerInformationToolStripMenuItem"
        Me.RemoteComputerInformationToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.RemoteComputerInformationToolStripMenuItem.Size = New System.Drawing.Size(316, 22)
        Me.RemoteComputerInformationToolStripMenuItem.Text = "&Remote Computer Information"
        '
        'MicrosoftTerminalServicesManagerToolStripMenuItem
        '
        Me.MicrosoftTerminalServicesManagerToolStripMenuItem.Image = My.Resources.Resources.tsadmin
        Me.MicrosoftTerminalServicesManagerToolStripMenuItem.Name = "MicrosoftTerminalServicesManagerToolStripMenuItem"
        Me.MicrosoftTerminalServicesManagerToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F7), System.Windows.Forms.Keys)
        Me.MicrosoftTerminalServicesManagerToolStripMenuItem.Size = New System.Drawing.Size(316, 22)
        Me.MicrosoftTerminalServicesManagerToolStripMenuItem.Text = "Microsoft Terminal Services Manager"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(313, 6)
        '
        'RDTabsUpdateToolStripMenuItem
        '
        Me.RDTabsUpdateToolStripMenuItem.Image = My.Resources.Resources.Update
        Me.RDTabsUpdateToolStripMenuItem.Name = "RDTabsUpdateToolStripMenuItem"
        Me.RDTabsUpdateToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F3), System.Windows.Forms.Keys)
        Me.RDTabsUpdateToolStripMenuItem.Size = New System.Drawing.Size(316, 22)
        Me.RDTabsUpdateToolStripMenuItem.Text = "RD Tabs &Update..."
        '
        'ProfileCleanupUtilityToolStripMenuItem
        '
        Me.ProfileCleanupUtilityToolStripMenuItem.Image = My.Resources.Resources.prof_clean_logo_onlysmall
        Me.ProfileCleanupUtilityToolStripMenuItem.Name = "ProfileCleanupUtilityToolStripMenuItem"
        Me.ProfileCleanupUtilityToolStripMenuItem.Size = New System.Drawing.Size(316, 22)
        Me.ProfileCleanupUtilityToolStripMenuItem.Text = "&Profile Clean-up Utility"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(313, 6)
        '
        'DefaultConnectionPropertiesToolStripMenuItem
        '
        Me.DefaultConnectionPropertiesToolStripMenuItem.Image = My.Resources.Resources.gear_32_d
        Me.DefaultConnectionPropertiesToolStripMenuItem.Name = "DefaultConnectionPropertiesToolStripMenuItem"
        Me.DefaultConnectionPropertiesToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.DefaultConnectionPropertiesToolStripMenuItem.Size = New System.Drawing.Size(316, 22)
        Me.DefaultConnectionPropertiesToolStripMenuItem.Text = "&Default Connection Properties..."
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.Image = My.Resources.Resources.gear_321
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(316, 22)
        Me.OptionsToolStripMenuItem.Text = "&Options..."
        '
        'TabsToolStripMenuItem
        '
        Me.TabsToolStripMenuItem.Name = "TabsToolStripMenuItem"
        Me.TabsToolStripMenuItem.Size = New System.Drawing.Size(44, 22)
        Me.TabsToolStripMenuItem.Text = "T&abs"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem, Me.ListAllSysKeysToolStripMenuItem, Me.ViewConsoleWindowOutputToolStripMenuItem, Me.RDTabsForumsTechnicalSupportToolStripMenuItem, Me.ToolStripSeparator9, Me.NorveTecMusicToolStripMenuItem, Me.ToolStripSeparator10, Me.DonateToSupportRDTabsToolStripMenuItem, Me.RDTabsWebsiteToolStripMenuItem, Me.AboutRemoteDesktopTabsToolStripMenuItem})
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(44, 22)
        Me.AboutToolStripMenuItem.Text = "&Help"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Image = My.Resources.Resources.Help
        Me.HelpToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(345, 22)
        Me.HelpToolStripMenuItem.Text = "&Help Contents..."
        '
        'ListAllSysKeysToolStripMenuItem
        '
        Me.ListAllSysKeysToolStripMenuItem.Name = "ListAllSysKeysToolStripMenuItem"
        Me.ListAllSysKeysToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F2), System.Windows.Forms.Keys)
        Me.ListAllSysKeysToolStripMenuItem.Size = New System.Drawing.Size(345, 22)
        Me.ListAllSysKeysToolStripMenuItem.Text = "List all ""&System Key Shortcuts"""
        '
        'ViewConsoleWindowOutputToolStripMenuItem
        '
        Me.ViewConsoleWindowOutputToolStripMenuItem.Image = My.Resources.Resources.logo_cmd_onlysmall
        Me.ViewConsoleWindowOutputToolStripMenuItem.Name = "ViewConsoleWindowOutputToolStripMenuItem"
        Me.ViewConsoleWindowOutputToolStripMenuItem.Size = New System.Drawing.Size(345, 22)
        Me.ViewConsoleWindowOutputToolStripMenuItem.Text = "View Console Window Output"
        '
        'RDTabsForumsTechnicalSupportToolStripMenuItem
        '
        Me.RDTabsForumsTechnicalSupportToolStripMenuItem.Name = "RDTabsForumsTechnicalSupportToolStripMenuItem"
        Me.RDTabsForumsTechnicalSupportToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.RDTabsForumsTechnicalSupportToolStripMenuItem.Size = New System.Drawing.Size(345, 22)
        Me.RDTabsForumsTechnicalSupportToolStripMenuItem.Text = "RD Tabs Forums / &Technical Support"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(342, 6)
        '
        'NorveTecMusicToolStripMenuItem
        '
        Me.NorveTecMusicToolStripMenuItem.Image = CType(resources.GetObject("NorveTecMusicToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NorveTecMusicToolStripMenuItem.Name = "NorveTecMusicToolStripMenuItem"
        Me.NorveTecMusicToolStripMenuItem.Size = New System.Drawing.Size(345, 22)
        Me.NorveTecMusicToolStripMenuItem.Text = "Fa&brikam Music"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(342, 6)
        '
        'DonateToSupportRDTabsToolStripMenuItem
        '
        Me.DonateToSupportRDTabsToolStripMenuItem.Image = CType(resources.GetObject("DonateToSupportRDTabsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DonateToSupportRDTabsToolStripMenuItem.Name = "DonateToSupportRDTabsToolStripMenuItem"
        Me.DonateToSupportRDTabsToolStripMenuItem.Size = New System.Drawing.Size(345, 22)
        Me.DonateToSupportRDTabsToolStripMenuItem.Text = "&Donate to Support RD Tabs"
        '
        'RDTabsWebsiteToolStripMenuItem
        '
        Me.RDTabsWebsiteToolStripMenuItem.Name = "RDTabsWebsiteToolStripMenuItem"
        Me.RDTabsWebsiteToolStripMenuItem.Size = New System.Drawing.Size(345, 22)
        Me.RDTabsWebsiteToolStripMenuItem.Text = "&RD Tabs Website"
        '
        'AboutRemoteDesktopTabsToolStripMenuItem
        '
        Me.AboutRemoteDesktopTabsToolStripMenuItem.Image = My.Resources.Resources.Information
        Me.AboutRemoteDesktopTabsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.AboutRemoteDesktopTabsToolStripMenuItem.Name = "AboutRemoteDesktopTabsToolStripMenuItem"
        Me.AboutRemoteDesktopTabsToolStripMenuItem.Size = New System.Drawing.Size(345, 22)
        Me.AboutRemoteDesktopTabsToolStripMenuItem.Text = "&About RD Tabs..."
        '
        'ComboBoxConnectToNewTab
        '
        Me.ComboBoxConnectToNewTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxConnectToNewTab.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ComboBoxConnectToNewTab.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxConnectToNewTab.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxConnectToNewTab.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.ComboBoxConnectToNewTab.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ComboBoxConnectToNewTab.Location = New System.Drawing.Point(603, 0)
        Me.ComboBoxConnectToNewTab.Margin = New System.Windows.Forms.Padding(0)
        Me.ComboBoxConnectToNewTab.MaxDropDownItems = 20
        Me.ComboBoxConnectToNewTab.Name = "ComboBoxConnectToNewTab"
        Me.ComboBoxConnectToNewTab.Size = New System.Drawing.Size(180, 21)
        Me.ComboBoxConnectToNewTab.TabIndex = 0
        Me.ComboBoxConnectToNewTab.Text = "Connect to Server in New Tab"
        '
        'PanelMenu
        '
        Me.PanelMenu.Controls.Add(Me.ComboBoxConnectToNewTab)
        Me.PanelMenu.Controls.Add(Me.LabelEscapeNotify)
        Me.PanelMenu.Controls.Add(Me.PictureBoxButtonSeparator)
        Me.PanelMenu.Controls.Add(Me.PictureBoxFSHideMenuBar)
        Me.PanelMenu.Controls.Add(Me.PictureBoxFSExitRDTabs)
        Me.PanelMenu.Controls.Add(Me.PictureBoxFSMinimize)
        Me.PanelMenu.Controls.Add(Me.PictureBoxUpdate)
        Me.PanelMenu.Controls.Add(Me.PictureBoxTabSelector)
        Me.PanelMenu.Controls.Add(Me.PictureBoxFullScreen)
        Me.PanelMenu.Controls.Add(Me.MenuStripTop)
        Me.PanelMenu.Controls.Add(Me.PanelHiddenMenu)
        Me.PanelMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMenu.Location = New System.Drawing.Point(0, 0)
        Me.PanelMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelMenu.Name = "PanelMenu"
        Me.PanelMenu.Size = New System.Drawing.Size(782, 22)
        Me.PanelMenu.TabIndex = 0
        '
        'LabelEscapeNotify
        '
        Me.LabelEscapeNotify.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelEscapeNotify.BackColor = System.Drawing.Color.PaleGreen
        Me.LabelEscapeNotify.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelEscapeNotify.Enabled = False
        Me.LabelEscapeNotify.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelEscapeNotify.ForeColor = System.Drawing.Color.MediumSeaGreen
        Me.LabelEscapeNotify.Location = New System.Drawing.Point(486, 1)
        Me.LabelEscapeNotify.Name = "LabelEscapeNotify"
        Me.LabelEscapeNotify.Size = New System.Drawing.Size(56, 18)
        Me.LabelEscapeNotify.TabIndex = 0
        Me.LabelEscapeNotify.Text = "Sys Key"
        Me.LabelEscapeNotify.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelEscapeNotify.Visible = False
        '
        'PictureBoxButtonSeparator
        '
        Me.PictureBoxButtonSeparator.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxButtonSeparator.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PictureBoxButtonSeparator.Location = New System.Drawing.Point(718, -31)
        Me.PictureBoxButtonSeparator.Name = "PictureBoxButtonSeparator"
        Me.PictureBoxButtonSeparator.Size = New System.Drawing.Size(1, 100)
        Me.PictureBoxButtonSeparator.TabIndex = 5
        Me.PictureBoxButtonSeparator.TabStop = False
        Me.PictureBoxButtonSeparator.Visible = False
        '
        'PictureBoxFSHideMenuBar
        '
        Me.PictureBoxFSHideMenuBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFSHideMenuBar.Enabled = False
        Me.PictureBoxFSHideMenuBar.Image = My.Resources.Resources.FS_Collapse
        Me.PictureBoxFSHideMenuBar.Location = New System.Drawing.Point(745, 2)
        Me.PictureBoxFSHideMenuBar.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxFSHideMenuBar.Name = "PictureBoxFSHideMenuBar"
        Me.PictureBoxFSHideMenuBar.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFSHideMenuBar.TabIndex = 3
        Me.PictureBoxFSHideMenuBar.TabStop = False
        Me.PictureBoxFSHideMenuBar.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxFSHideMenuBar, "Show/Hide Menu Bar")
        Me.PictureBoxFSHideMenuBar.Visible = False
        '
        'PictureBoxFSExitRDTabs
        '
        Me.PictureBoxFSExitRDTabs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFSExitRDTabs.Enabled = False
        Me.PictureBoxFSExitRDTabs.Image = My.Resources.Resources.FS_Exit
        Me.PictureBoxFSExitRDTabs.Location = New System.Drawing.Point(764, 2)
        Me.PictureBoxFSExitRDTabs.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxFSExitRDTabs.Name = "PictureBoxFSExitRDTabs"
        Me.PictureBoxFSExitRDTabs.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFSExitRDTabs.TabIndex = 3
        Me.PictureBoxFSExitRDTabs.TabStop = False
        Me.PictureBoxFSExitRDTabs.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxFSExitRDTabs, "Exit RD Tabs")
        Me.PictureBoxFSExitRDTabs.Visible = False
        '
        'PictureBoxFSMinimize
        '
        Me.PictureBoxFSMinimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFSMinimize.Enabled = False
        Me.PictureBoxFSMinimize.Image = My.Resources.Resources.FS_Minimize
        Me.PictureBoxFSMinimize.Location = New System.Drawing.Point(726, 2)
        Me.PictureBoxFSMinimize.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxFSMinimize.Name = "PictureBoxFSMinimize"
        Me.PictureBoxFSMinimize.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFSMinimize.TabIndex = 3
        Me.PictureBoxFSMinimize.TabStop = False
        Me.PictureBoxFSMinimize.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxFSMinimize, "Minimize RD Tabs")
        Me.PictureBoxFSMinimize.Visible = False
        '
        'PictureBoxUpdate
        '
        Me.PictureBoxUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxUpdate.Enabled = False
        Me.PictureBoxUpdate.Image = My.Resources.Resources.Update
        Me.PictureBoxUpdate.Location = New System.Drawing.Point(546, 2)
        Me.PictureBoxUpdate.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxUpdate.Name = "PictureBoxUpdate"
        Me.PictureBoxUpdate.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxUpdate.TabIndex = 3
        Me.PictureBoxUpdate.TabStop = False
        Me.PictureBoxUpdate.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxUpdate, "Download the new version of RD Tabs")
        Me.PictureBoxUpdate.Visible = False
        '
        'PictureBoxTabSelector
        '
        Me.PictureBoxTabSelector.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxTabSelector.Image = My.Resources.Resources.ThumbnailView
        Me.PictureBoxTabSelector.Location = New System.Drawing.Point(565, 2)
        Me.PictureBoxTabSelector.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxTabSelector.Name = "PictureBoxTabSelector"
        Me.PictureBoxTabSelector.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxTabSelector.TabIndex = 3
        Me.PictureBoxTabSelector.TabStop = False
        Me.PictureBoxTabSelector.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxTabSelector, "Connection Thumbnail Selector")
        '
        'PictureBoxFullScreen
        '
        Me.PictureBoxFullScreen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFullScreen.Image = My.Resources.Resources.ToggleFullScreen
        Me.PictureBoxFullScreen.Location = New System.Drawing.Point(584, 2)
        Me.PictureBoxFullScreen.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxFullScreen.Name = "PictureBoxFullScreen"
        Me.PictureBoxFullScreen.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFullScreen.TabIndex = 3
        Me.PictureBoxFullScreen.TabStop = False
        Me.PictureBoxFullScreen.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxFullScreen, "Toggle Full Screen Mode")
        '
        'PanelHiddenMenu
        '
        Me.PanelHiddenMenu.BackColor = System.Drawing.SystemColors.Menu
        Me.PanelHiddenMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHiddenMenu.Location = New System.Drawing.Point(0, 0)
        Me.PanelHiddenMenu.Name = "PanelHiddenMenu"
        Me.PanelHiddenMenu.Size = New System.Drawing.Size(782, 22)
        Me.PanelHiddenMenu.TabIndex = 6
        '
        'TimerAutoCheck
        '
        Me.TimerAutoCheck.Interval = 30000
        '
        'ToolTipMain
        '
        Me.ToolTipMain.AutoPopDelay = 10000
        Me.ToolTipMain.InitialDelay = 500
        Me.ToolTipMain.ReshowDelay = 100
        '
        'TimerHideEscapeNotify
        '
        Me.TimerHideEscapeNotify.Interval = 1500
        '
        'TimerPostLoadOptions
        '
        Me.TimerPostLoadOptions.Interval = 10
        '
        'NotifyIconRDTabs
        '
        Me.NotifyIconRDTabs.BalloonTipTitle = "RD Tabs"
        Me.NotifyIconRDTabs.ContextMenuStrip = Me.ContextMenuStripNotifyIcon
        Me.NotifyIconRDTabs.Icon = CType(resources.GetObject("NotifyIconRDTabs.Icon"), System.Drawing.Icon)
        Me.NotifyIconRDTabs.Text = "RD Tabs"
        '
        'ContextMenuStripNotifyIcon
        '
        Me.ContextMenuStripNotifyIcon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowRDTabsToolStripMenuItem, Me.RemoteComputerInformationToolStripMenuItem1, Me.OptionsToolStripMenuItem1, Me.ToolStripSeparator7, Me.ExitRDTabsToolStripMenuItem})
        Me.ContextMenuStripNotifyIcon.Name = "ContextMenuStripNotifyIcon"
        Me.ContextMenuStripNotifyIcon.Size = New System.Drawing.Size(239, 98)
        '
        'ShowRDTabsToolStripMenuItem
        '
        Me.ShowRDTabsToolStripMenuItem.Image = CType(resources.GetObject("ShowRDTabsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ShowRDTabsToolStripMenuItem.Name = "ShowRDTabsToolStripMenuItem"
        Me.ShowRDTabsToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.ShowRDTabsToolStripMenuItem.Text = "&Show RD Tabs"
        '
        'RemoteComputerInformationToolStripMenuItem1
        '
        Me.RemoteComputerInformationToolStripMenuItem1.Image = My.Resources.Resources.ComputerInformation
        Me.RemoteComputerInformationToolStripMenuItem1.Name = "RemoteComputerInformationToolStripMenuItem1"
        Me.RemoteComputerInformationToolStripMenuItem1.Size = New System.Drawing.Size(238, 22)
        Me.RemoteComputerInformationToolStripMenuItem1.Text = "&Remote Computer Information"
        '
        'OptionsToolStripMenuItem1
        '
        Me.OptionsToolStripMenuItem1.Image = My.Resources.Resources.gear_321
        Me.OptionsToolStripMenuItem1.Name = "OptionsToolStripMenuItem1"
        Me.OptionsToolStripMenuItem1.Size = New System.Drawing.Size(238, 22)
        Me.OptionsToolStripMenuItem1.Text = "&Options"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(235, 6)
        '
        'ExitRDTabsToolStripMenuItem
        '
        Me.ExitRDTabsToolStripMenuItem.Image = My.Resources.Resources.RedX
        Me.ExitRDTabsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.ExitRDTabsToolStripMenuItem.Name = "ExitRDTabsToolStripMenuItem"
        Me.ExitRDTabsToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.ExitRDTabsToolStripMenuItem.Text = "E&xit RD Tabs"
        '
        'TimerDetectLatestRDP
        '
        Me.TimerDetectLatestRDP.Enabled = True
        Me.TimerDetectLatestRDP.Interval = 500
        '
        'ToolTipNotifyIcon
        '
        Me.ToolTipNotifyIcon.IsBalloon = True
        Me.ToolTipNotifyIcon.ShowAlways = True
        Me.ToolTipNotifyIcon.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'ThumbnailChooserMain
        '
        Me.ThumbnailChooserMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ThumbnailChooserMain.Location = New System.Drawing.Point(0, 22)
        Me.ThumbnailChooserMain.Name = "ThumbnailChooserMain"
        Me.ThumbnailChooserMain.Size = New System.Drawing.Size(782, 509)
        Me.ThumbnailChooserMain.TabIndex = 2
        Me.ThumbnailChooserMain.ThumbnailSize = New System.Drawing.Size(150, 150)
        '
        'TimerSuppressDoubleKeypress
        '
        Me.TimerSuppressDoubleKeypress.Interval = 20
        '
        'TabManagerMain
        '
        Me.TabManagerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabManagerMain.IsThisPanelActivated = False
        Me.TabManagerMain.Location = New System.Drawing.Point(0, 22)
        Me.TabManagerMain.Name = "TabManagerMain"
        Me.TabManagerMain.Size = New System.Drawing.Size(782, 509)
        Me.TabManagerMain.TabIndex = 1
        '
        'RDTabsMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(782, 531)
        Me.Controls.Add(Me.TabManagerMain)
        Me.Controls.Add(Me.ThumbnailChooserMain)
        Me.Controls.Add(Me.PanelMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStripTop
        Me.MinimumSize = New System.Drawing.Size(627, 460)
        Me.Name = "RDTabsMain"
        Me.Text = "RD Tabs"
        Me.MenuStripTop.ResumeLayout(False)
        Me.MenuStripTop.PerformLayout()
        Me.PanelMenu.ResumeLayout(False)
        Me.PanelMenu.PerformLayout()
        CType(Me.PictureBoxButtonSeparator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFSHideMenuBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFSExitRDTabs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFSMinimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxTabSelector, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFullScreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripNotifyIcon.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
