Partial Public Class RDTabs
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RDTabs))
        Me.MenuStripTop = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.NewTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FullScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ActiveTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveToFavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ConnectToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseActiveTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseActiveTabToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAllTabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAllTabsExceptActiveTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PreferencesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefaultConnectionSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.InlineAutocompleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabBehaviorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewTabsOnrightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewTabsOnleftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TabsScrollOnOverflowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabsstackOnOverflowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.AutoTabWidthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FixedTabWidthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FavoritesBehaviorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenInNewTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutomaticallyConnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.SavePasswordsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FullScreenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.HideMenuBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowMenuBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WarningsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PromptWhenClosingApplicationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckForUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.NorveTecMusicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.RDTabsWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DonateToSupportRDTabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutRemoteDesktopTabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ComboBoxConnectToNewTab = New System.Windows.Forms.ToolStripComboBox
        Me.PanelMenu = New System.Windows.Forms.Panel
        Me.PictureBoxUpdate = New System.Windows.Forms.PictureBox
        Me.PictureBoxFSHideMenuBar = New System.Windows.Forms.PictureBox
        Me.PictureBoxFSExitRDTabs = New System.Windows.Forms.PictureBox
        Me.PictureBoxFSMinimize = New System.Windows.Forms.PictureBox
        Me.PictureBoxFullScreen = New System.Windows.Forms.PictureBox
        Me.TimerAutoCheck = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipUpdate = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControlMain = New DraggableTabControl.DraggableTabControl
        Me.TabPageAdd = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.RDTabsForumsTechnicalSupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStripTop.SuspendLayout()
        Me.PanelMenu.SuspendLayout()
        CType(Me.PictureBoxUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFSHideMenuBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFSExitRDTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFSMinimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFullScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlMain.SuspendLayout()
        Me.TabPageAdd.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStripTop
        '
        Me.MenuStripTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MenuStripTop.GripMargin = New System.Windows.Forms.Padding(0)
        Me.MenuStripTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.PreferencesToolStripMenuItem, Me.FavoritesToolStripMenuItem, Me.AboutToolStripMenuItem, Me.ComboBoxConnectToNewTab})
        Me.MenuStripTop.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripTop.Name = "MenuStripTop"
        Me.MenuStripTop.Padding = New System.Windows.Forms.Padding(0)
        Me.MenuStripTop.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStripTop.Size = New System.Drawing.Size(761, 22)
        Me.MenuStripTop.TabIndex = 0
        Me.MenuStripTop.Text = "MenuStripTop"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewTabToolStripMenuItem, Me.FullScreenToolStripMenuItem, Me.ToolStripSeparator2, Me.ActiveTabToolStripMenuItem, Me.CloseActiveTabToolStripMenuItem1, Me.CloseAllTabsToolStripMenuItem, Me.CloseAllTabsExceptActiveTabToolStripMenuItem, Me.ToolStripSeparator3, Me.ExitToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripMenuItem1.Text = "&Connection"
        '
        'NewTabToolStripMenuItem
        '
        Me.NewTabToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.NewDocumentHS
        Me.NewTabToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.NewTabToolStripMenuItem.Name = "NewTabToolStripMenuItem"
        Me.NewTabToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewTabToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
        Me.NewTabToolStripMenuItem.Text = "&New Tab"
        '
        'FullScreenToolStripMenuItem
        '
        Me.FullScreenToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.ToggleFullScreen
        Me.FullScreenToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.FullScreenToolStripMenuItem.Name = "FullScreenToolStripMenuItem"
        Me.FullScreenToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.FullScreenToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
        Me.FullScreenToolStripMenuItem.Text = "&Full Screen"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(287, 6)
        '
        'ActiveTabToolStripMenuItem
        '
        Me.ActiveTabToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToFavoritesToolStripMenuItem, Me.ToolStripSeparator5, Me.ConnectToToolStripMenuItem, Me.ReconnectToolStripMenuItem, Me.DisconnectToolStripMenuItem, Me.ToolStripSeparator6, Me.CloseActiveTabToolStripMenuItem})
        Me.ActiveTabToolStripMenuItem.Name = "ActiveTabToolStripMenuItem"
        Me.ActiveTabToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
        Me.ActiveTabToolStripMenuItem.Text = "Active Tab"
        '
        'SaveToFavoritesToolStripMenuItem
        '
        Me.SaveToFavoritesToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.shell32_dll_Ico41_ico_Ico1
        Me.SaveToFavoritesToolStripMenuItem.Name = "SaveToFavoritesToolStripMenuItem"
        Me.SaveToFavoritesToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.SaveToFavoritesToolStripMenuItem.Text = "&Save to Favorites"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(167, 6)
        '
        'ConnectToToolStripMenuItem
        '
        Me.ConnectToToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.play
        Me.ConnectToToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ConnectToToolStripMenuItem.Name = "ConnectToToolStripMenuItem"
        Me.ConnectToToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ConnectToToolStripMenuItem.Text = "C&onnect To..."
        '
        'ReconnectToolStripMenuItem
        '
        Me.ReconnectToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.repeat
        Me.ReconnectToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ReconnectToolStripMenuItem.Name = "ReconnectToolStripMenuItem"
        Me.ReconnectToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.ReconnectToolStripMenuItem.Text = "&Reconnect"
        '
        'DisconnectToolStripMenuItem
        '
        Me.DisconnectToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.stopbox
        Me.DisconnectToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DisconnectToolStripMenuItem.Name = "DisconnectToolStripMenuItem"
        Me.DisconnectToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.DisconnectToolStripMenuItem.Text = "&Disconnect"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(167, 6)
        '
        'CloseActiveTabToolStripMenuItem
        '
        Me.CloseActiveTabToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.CloseTab2
        Me.CloseActiveTabToolStripMenuItem.Name = "CloseActiveTabToolStripMenuItem"
        Me.CloseActiveTabToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
        Me.CloseActiveTabToolStripMenuItem.Text = "&Close"
        '
        'CloseActiveTabToolStripMenuItem1
        '
        Me.CloseActiveTabToolStripMenuItem1.Image = Global.RDTabs.My.Resources.Resources.CloseTab2
        Me.CloseActiveTabToolStripMenuItem1.Name = "CloseActiveTabToolStripMenuItem1"
        Me.CloseActiveTabToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.CloseActiveTabToolStripMenuItem1.Size = New System.Drawing.Size(290, 22)
        Me.CloseActiveTabToolStripMenuItem1.Text = "&Close Active Tab"
        '
        'CloseAllTabsToolStripMenuItem
        '
        Me.CloseAllTabsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.CloseAllTabsToolStripMenuItem.Name = "CloseAllTabsToolStripMenuItem"
        Me.CloseAllTabsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.CloseAllTabsToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
        Me.CloseAllTabsToolStripMenuItem.Text = "C&lose All Tabs"
        '
        'CloseAllTabsExceptActiveTabToolStripMenuItem
        '
        Me.CloseAllTabsExceptActiveTabToolStripMenuItem.Name = "CloseAllTabsExceptActiveTabToolStripMenuItem"
        Me.CloseAllTabsExceptActiveTabToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.CloseAllTabsExceptActiveTabToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
        Me.CloseAllTabsExceptActiveTabToolStripMenuItem.Text = "Clo&se All Tabs Except Active Tab"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(287, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.RedX
        Me.ExitToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Black
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(290, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'PreferencesToolStripMenuItem
        '
        Me.PreferencesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectionToolStripMenuItem, Me.TabBehaviorToolStripMenuItem, Me.FavoritesBehaviorToolStripMenuItem, Me.FullScreenToolStripMenuItem1, Me.WarningsToolStripMenuItem, Me.UpdatesToolStripMenuItem})
        Me.PreferencesToolStripMenuItem.Name = "PreferencesToolStripMenuItem"
        Me.PreferencesToolStripMenuItem.Size = New System.Drawing.Size(77, 22)
        Me.PreferencesToolStripMenuItem.Text = "&Preferences"
        '
        'ConnectionToolStripMenuItem
        '
        Me.ConnectionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefaultConnectionSettingsToolStripMenuItem, Me.ToolStripSeparator7, Me.InlineAutocompleteToolStripMenuItem})
        Me.ConnectionToolStripMenuItem.Name = "ConnectionToolStripMenuItem"
        Me.ConnectionToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.ConnectionToolStripMenuItem.Text = "&Connection"
        '
        'DefaultConnectionSettingsToolStripMenuItem
        '
        Me.DefaultConnectionSettingsToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.gear_32
        Me.DefaultConnectionSettingsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.DefaultConnectionSettingsToolStripMenuItem.Name = "DefaultConnectionSettingsToolStripMenuItem"
        Me.DefaultConnectionSettingsToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.DefaultConnectionSettingsToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.DefaultConnectionSettingsToolStripMenuItem.Text = "&Default Connection Properties..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(259, 6)
        '
        'InlineAutocompleteToolStripMenuItem
        '
        Me.InlineAutocompleteToolStripMenuItem.CheckOnClick = True
        Me.InlineAutocompleteToolStripMenuItem.Name = "InlineAutocompleteToolStripMenuItem"
        Me.InlineAutocompleteToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.InlineAutocompleteToolStripMenuItem.Text = "&Inline Computer Name AutoComplete"
        '
        'TabBehaviorToolStripMenuItem
        '
        Me.TabBehaviorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewTabsOnrightToolStripMenuItem, Me.NewTabsOnleftToolStripMenuItem, Me.ToolStripSeparator1, Me.TabsScrollOnOverflowToolStripMenuItem, Me.TabsstackOnOverflowToolStripMenuItem, Me.ToolStripSeparator4, Me.AutoTabWidthToolStripMenuItem, Me.FixedTabWidthToolStripMenuItem})
        Me.TabBehaviorToolStripMenuItem.Name = "TabBehaviorToolStripMenuItem"
        Me.TabBehaviorToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.TabBehaviorToolStripMenuItem.Text = "&Tabs"
        '
        'NewTabsOnrightToolStripMenuItem
        '
        Me.NewTabsOnrightToolStripMenuItem.Name = "NewTabsOnrightToolStripMenuItem"
        Me.NewTabsOnrightToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.NewTabsOnrightToolStripMenuItem.Text = "New tabs on &right"
        '
        'NewTabsOnleftToolStripMenuItem
        '
        Me.NewTabsOnleftToolStripMenuItem.Name = "NewTabsOnleftToolStripMenuItem"
        Me.NewTabsOnleftToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.NewTabsOnleftToolStripMenuItem.Text = "New tabs on &left"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(193, 6)
        '
        'TabsScrollOnOverflowToolStripMenuItem
        '
        Me.TabsScrollOnOverflowToolStripMenuItem.Name = "TabsScrollOnOverflowToolStripMenuItem"
        Me.TabsScrollOnOverflowToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.TabsScrollOnOverflowToolStripMenuItem.Text = "Tabs s&croll on overflow"
        '
        'TabsstackOnOverflowToolStripMenuItem
        '
        Me.TabsstackOnOverflowToolStripMenuItem.Name = "TabsstackOnOverflowToolStripMenuItem"
        Me.TabsstackOnOverflowToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.TabsstackOnOverflowToolStripMenuItem.Text = "Tabs &stack on overflow"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(193, 6)
        '
        'AutoTabWidthToolStripMenuItem
        '
        Me.AutoTabWidthToolStripMenuItem.Name = "AutoTabWidthToolStripMenuItem"
        Me.AutoTabWidthToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.AutoTabWidthToolStripMenuItem.Text = "&Auto tab width"
        '
        'FixedTabWidthToolStripMenuItem
        '
        Me.FixedTabWidthToolStripMenuItem.Name = "FixedTabWidthToolStripMenuItem"
        Me.FixedTabWidthToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.FixedTabWidthToolStripMenuItem.Text = "&Fixed tab width"
        '
        'FavoritesBehaviorToolStripMenuItem
        '
        Me.FavoritesBehaviorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenInNewTabToolStripMenuItem, Me.AutomaticallyConnectToolStripMenuItem, Me.ToolStripSeparator8, Me.SavePasswordsToolStripMenuItem})
        Me.FavoritesBehaviorToolStripMenuItem.Name = "FavoritesBehaviorToolStripMenuItem"
        Me.FavoritesBehaviorToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.FavoritesBehaviorToolStripMenuItem.Text = "&Favorites"
        '
        'OpenInNewTabToolStripMenuItem
        '
        Me.OpenInNewTabToolStripMenuItem.CheckOnClick = True
        Me.OpenInNewTabToolStripMenuItem.Name = "OpenInNewTabToolStripMenuItem"
        Me.OpenInNewTabToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.OpenInNewTabToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.OpenInNewTabToolStripMenuItem.Text = "&Open in New Tab"
        '
        'AutomaticallyConnectToolStripMenuItem
        '
        Me.AutomaticallyConnectToolStripMenuItem.CheckOnClick = True
        Me.AutomaticallyConnectToolStripMenuItem.Name = "AutomaticallyConnectToolStripMenuItem"
        Me.AutomaticallyConnectToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.AutomaticallyConnectToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AutomaticallyConnectToolStripMenuItem.Text = "&Automatically Connect"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(208, 6)
        '
        'SavePasswordsToolStripMenuItem
        '
        Me.SavePasswordsToolStripMenuItem.Name = "SavePasswordsToolStripMenuItem"
        Me.SavePasswordsToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.SavePasswordsToolStripMenuItem.Text = "&Save Passwords"
        '
        'FullScreenToolStripMenuItem1
        '
        Me.FullScreenToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HideMenuBarToolStripMenuItem, Me.ShowMenuBarToolStripMenuItem})
        Me.FullScreenToolStripMenuItem1.Name = "FullScreenToolStripMenuItem1"
        Me.FullScreenToolStripMenuItem1.Size = New System.Drawing.Size(139, 22)
        Me.FullScreenToolStripMenuItem1.Text = "F&ull Screen"
        '
        'HideMenuBarToolStripMenuItem
        '
        Me.HideMenuBarToolStripMenuItem.Name = "HideMenuBarToolStripMenuItem"
        Me.HideMenuBarToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.HideMenuBarToolStripMenuItem.Text = "&Hide Menu Bar"
        '
        'ShowMenuBarToolStripMenuItem
        '
        Me.ShowMenuBarToolStripMenuItem.Name = "ShowMenuBarToolStripMenuItem"
        Me.ShowMenuBarToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ShowMenuBarToolStripMenuItem.Text = "&Show Menu Bar"
        '
        'WarningsToolStripMenuItem
        '
        Me.WarningsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PromptWhenClosingApplicationToolStripMenuItem, Me.PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem})
        Me.WarningsToolStripMenuItem.Name = "WarningsToolStripMenuItem"
        Me.WarningsToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.WarningsToolStripMenuItem.Text = "&Warnings"
        '
        'PromptWhenClosingApplicationToolStripMenuItem
        '
        Me.PromptWhenClosingApplicationToolStripMenuItem.Name = "PromptWhenClosingApplicationToolStripMenuItem"
        Me.PromptWhenClosingApplicationToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.PromptWhenClosingApplicationToolStripMenuItem.Text = "&Prompt when closing application if any sessions are active"
        '
        'PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem
        '
        Me.PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem.Name = "PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem"
        Me.PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem.Size = New System.Drawing.Size(361, 22)
        Me.PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem.Text = "P&rompt when closing current tab if session is still active"
        '
        'UpdatesToolStripMenuItem
        '
        Me.UpdatesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem})
        Me.UpdatesToolStripMenuItem.Name = "UpdatesToolStripMenuItem"
        Me.UpdatesToolStripMenuItem.Size = New System.Drawing.Size(139, 22)
        Me.UpdatesToolStripMenuItem.Text = "Updates"
        '
        'AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem
        '
        Me.AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem.Name = "AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem"
        Me.AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem.Size = New System.Drawing.Size(390, 22)
        Me.AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem.Text = "Automatically notify when a new version of RD Tabs is available"
        '
        'FavoritesToolStripMenuItem
        '
        Me.FavoritesToolStripMenuItem.Name = "FavoritesToolStripMenuItem"
        Me.FavoritesToolStripMenuItem.Size = New System.Drawing.Size(64, 22)
        Me.FavoritesToolStripMenuItem.Text = "&Favorites"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem, Me.RDTabsForumsTechnicalSupportToolStripMenuItem, Me.CheckForUpdatesToolStripMenuItem, Me.ToolStripSeparator9, Me.NorveTecMusicToolStripMenuItem, Me.ToolStripSeparator10, Me.DonateToSupportRDTabsToolStripMenuItem, Me.RDTabsWebsiteToolStripMenuItem, Me.AboutRemoteDesktopTabsToolStripMenuItem})
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(40, 22)
        Me.AboutToolStripMenuItem.Text = "&Help"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.Help
        Me.HelpToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(258, 22)
        Me.HelpToolStripMenuItem.Text = "&Help Contents..."
        '
        'CheckForUpdatesToolStripMenuItem
        '
        Me.CheckForUpdatesToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.Update
        Me.CheckForUpdatesToolStripMenuItem.Name = "CheckForUpdatesToolStripMenuItem"
        Me.CheckForUpdatesToolStripMenuItem.Size = New System.Drawing.Size(258, 22)
        Me.CheckForUpdatesToolStripMenuItem.Text = "&Check for updates..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(255, 6)
        '
        'NorveTecMusicToolStripMenuItem
        '
        Me.NorveTecMusicToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.aw
        Me.NorveTecMusicToolStripMenuItem.Name = "NorveTecMusicToolStripMenuItem"
        Me.NorveTecMusicToolStripMenuItem.Size = New System.Drawing.Size(258, 22)
        Me.NorveTecMusicToolStripMenuItem.Text = "A&vian Waves Music"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(255, 6)
        '
        'RDTabsWebsiteToolStripMenuItem
        '
        Me.RDTabsWebsiteToolStripMenuItem.Name = "RDTabsWebsiteToolStripMenuItem"
        Me.RDTabsWebsiteToolStripMenuItem.Size = New System.Drawing.Size(258, 22)
        Me.RDTabsWebsiteToolStripMenuItem.Text = "&RD Tabs Website"
        '
        'DonateToSupportRDTabsToolStripMenuItem
        '
        Me.DonateToSupportRDTabsToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.money
        Me.DonateToSupportRDTabsToolStripMenuItem.Name = "DonateToSupportRDTabsToolStripMenuItem"
        Me.DonateToSupportRDTabsToolStripMenuItem.Size = New System.Drawing.Size(258, 22)
        Me.DonateToSupportRDTabsToolStripMenuItem.Text = "&Donate to Support RD Tabs"
        '
        'AboutRemoteDesktopTabsToolStripMenuItem
        '
        Me.AboutRemoteDesktopTabsToolStripMenuItem.Image = Global.RDTabs.My.Resources.Resources.Information
        Me.AboutRemoteDesktopTabsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Fuchsia
        Me.AboutRemoteDesktopTabsToolStripMenuItem.Name = "AboutRemoteDesktopTabsToolStripMenuItem"
        Me.AboutRemoteDesktopTabsToolStripMenuItem.Size = New System.Drawing.Size(258, 22)
        Me.AboutRemoteDesktopTabsToolStripMenuItem.Text = "&About RD Tabs..."
        '
        'ComboBoxConnectToNewTab
        '
        Me.ComboBoxConnectToNewTab.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ComboBoxConnectToNewTab.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ComboBoxConnectToNewTab.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxConnectToNewTab.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBoxConnectToNewTab.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ComboBoxConnectToNewTab.Margin = New System.Windows.Forms.Padding(1, 0, 2, 0)
        Me.ComboBoxConnectToNewTab.MaxDropDownItems = 12
        Me.ComboBoxConnectToNewTab.Name = "ComboBoxConnectToNewTab"
        Me.ComboBoxConnectToNewTab.Size = New System.Drawing.Size(170, 22)
        Me.ComboBoxConnectToNewTab.Text = "Connect to Server in New Tab"
        '
        'PanelMenu
        '
        Me.PanelMenu.Controls.Add(Me.PictureBoxUpdate)
        Me.PanelMenu.Controls.Add(Me.PictureBoxFSHideMenuBar)
        Me.PanelMenu.Controls.Add(Me.PictureBoxFSExitRDTabs)
        Me.PanelMenu.Controls.Add(Me.PictureBoxFSMinimize)
        Me.PanelMenu.Controls.Add(Me.PictureBoxFullScreen)
        Me.PanelMenu.Controls.Add(Me.MenuStripTop)
        Me.PanelMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMenu.Location = New System.Drawing.Point(0, 0)
        Me.PanelMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelMenu.Name = "PanelMenu"
        Me.PanelMenu.Size = New System.Drawing.Size(761, 22)
        Me.PanelMenu.TabIndex = 2
        '
        'PictureBoxUpdate
        '
        Me.PictureBoxUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxUpdate.Enabled = False
        Me.PictureBoxUpdate.Image = Global.RDTabs.My.Resources.Resources.Update
        Me.PictureBoxUpdate.Location = New System.Drawing.Point(481, 2)
        Me.PictureBoxUpdate.Name = "PictureBoxUpdate"
        Me.PictureBoxUpdate.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxUpdate.TabIndex = 3
        Me.PictureBoxUpdate.TabStop = False
        Me.PictureBoxUpdate.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxUpdate, "Download new version of RD Tabs")
        Me.PictureBoxUpdate.Visible = False
        '
        'PictureBoxFSHideMenuBar
        '
        Me.PictureBoxFSHideMenuBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFSHideMenuBar.Enabled = False
        Me.PictureBoxFSHideMenuBar.Image = Global.RDTabs.My.Resources.Resources.FS_Collapse
        Me.PictureBoxFSHideMenuBar.Location = New System.Drawing.Point(503, 2)
        Me.PictureBoxFSHideMenuBar.Name = "PictureBoxFSHideMenuBar"
        Me.PictureBoxFSHideMenuBar.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFSHideMenuBar.TabIndex = 3
        Me.PictureBoxFSHideMenuBar.TabStop = False
        Me.PictureBoxFSHideMenuBar.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxFSHideMenuBar, "Hide Menu Bar")
        Me.PictureBoxFSHideMenuBar.Visible = False
        '
        'PictureBoxFSExitRDTabs
        '
        Me.PictureBoxFSExitRDTabs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFSExitRDTabs.Enabled = False
        Me.PictureBoxFSExitRDTabs.Image = Global.RDTabs.My.Resources.Resources.FS_Exit
        Me.PictureBoxFSExitRDTabs.Location = New System.Drawing.Point(547, 2)
        Me.PictureBoxFSExitRDTabs.Name = "PictureBoxFSExitRDTabs"
        Me.PictureBoxFSExitRDTabs.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFSExitRDTabs.TabIndex = 3
        Me.PictureBoxFSExitRDTabs.TabStop = False
        Me.PictureBoxFSExitRDTabs.Tag = ""
        Me.PictureBoxFSExitRDTabs.Visible = False
        '
        'PictureBoxFSMinimize
        '
        Me.PictureBoxFSMinimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFSMinimize.Enabled = False
        Me.PictureBoxFSMinimize.Image = Global.RDTabs.My.Resources.Resources.FS_Minimize
        Me.PictureBoxFSMinimize.Location = New System.Drawing.Point(525, 2)
        Me.PictureBoxFSMinimize.Name = "PictureBoxFSMinimize"
        Me.PictureBoxFSMinimize.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFSMinimize.TabIndex = 3
        Me.PictureBoxFSMinimize.TabStop = False
        Me.PictureBoxFSMinimize.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxFSMinimize, "Minimize RD Tabs")
        Me.PictureBoxFSMinimize.Visible = False
        '
        'PictureBoxFullScreen
        '
        Me.PictureBoxFullScreen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFullScreen.Image = Global.RDTabs.My.Resources.Resources.ToggleFullScreen
        Me.PictureBoxFullScreen.Location = New System.Drawing.Point(569, 2)
        Me.PictureBoxFullScreen.Name = "PictureBoxFullScreen"
        Me.PictureBoxFullScreen.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFullScreen.TabIndex = 3
        Me.PictureBoxFullScreen.TabStop = False
        Me.PictureBoxFullScreen.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxFullScreen, "Toggle Full Screen Mode")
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
        'TabControlMain
        '
        Me.TabControlMain.AllowDrop = True
        Me.TabControlMain.Controls.Add(Me.TabPageAdd)
        Me.TabControlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlMain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControlMain.HotTrack = True
        Me.TabControlMain.ItemSize = New System.Drawing.Size(42, 18)
        Me.TabControlMain.Location = New System.Drawing.Point(0, 22)
        Me.TabControlMain.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControlMain.Multiline = True
        Me.TabControlMain.Name = "TabControlMain"
        Me.TabControlMain.SelectedIndex = 0
        Me.TabControlMain.Size = New System.Drawing.Size(761, 508)
        Me.TabControlMain.TabIndex = 0
        '
        'TabPageAdd
        '
        Me.TabPageAdd.Controls.Add(Me.Label1)
        Me.TabPageAdd.Location = New System.Drawing.Point(4, 22)
        Me.TabPageAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPageAdd.Name = "TabPageAdd"
        Me.TabPageAdd.Size = New System.Drawing.Size(753, 482)
        Me.TabPageAdd.TabIndex = 0
        Me.TabPageAdd.Tag = "New"
        Me.TabPageAdd.Text = "   +"
        Me.TabPageAdd.ToolTipText = "Enter the address of a new remote desktop server and it will open in a new tab."
        Me.TabPageAdd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightCyan
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(246, 228)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(261, 27)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Initializing Remote Desktop Client.  Please Wait..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'RDTabsForumsTechnicalSupportToolStripMenuItem
        '
        Me.RDTabsForumsTechnicalSupportToolStripMenuItem.Name = "RDTabsForumsTechnicalSupportToolStripMenuItem"
        Me.RDTabsForumsTechnicalSupportToolStripMenuItem.Size = New System.Drawing.Size(258, 22)
        Me.RDTabsForumsTechnicalSupportToolStripMenuItem.Text = "RD Tabs Forums / Technical Support"
        '
        'RDTabs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(761, 530)
        Me.Controls.Add(Me.TabControlMain)
        Me.Controls.Add(Me.PanelMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStripTop
        Me.MinimumSize = New System.Drawing.Size(500, 400)
        Me.Name = "RDTabs"
        Me.Text = "RD Tabs"
        Me.MenuStripTop.ResumeLayout(False)
        Me.MenuStripTop.PerformLayout()
        Me.PanelMenu.ResumeLayout(False)
        Me.PanelMenu.PerformLayout()
        CType(Me.PictureBoxUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFSHideMenuBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFSExitRDTabs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFSMinimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFullScreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlMain.ResumeLayout(False)
        Me.TabPageAdd.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
