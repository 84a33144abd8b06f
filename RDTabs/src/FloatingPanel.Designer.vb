<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FloatingPanel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FloatingPanel))
        Me.MenuStripTop = New System.Windows.Forms.MenuStrip
        Me.ConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InActivePaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.InNewPaneToTheRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InNewPaneToTheLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InNewPaneAboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InNewPaneBelowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.DetachedFloatingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NewDetachedFloatingTabPaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.FullScreenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HideMenuBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveActiveTabToFavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReconnectActiveTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisconnectActiveTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseActiveTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAllTabsInActivePaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseAllTabsInThisFloatingTabPanelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelMenu = New System.Windows.Forms.Panel
        Me.PictureBoxFullScreen = New System.Windows.Forms.PictureBox
        Me.PictureBoxButtonSeparator = New System.Windows.Forms.PictureBox
        Me.PictureBoxFSHideMenuBar = New System.Windows.Forms.PictureBox
        Me.PictureBoxFSMinimize = New System.Windows.Forms.PictureBox
        Me.PictureBoxFSExitRDTabs = New System.Windows.Forms.PictureBox
        Me.PanelHiddenMenu = New System.Windows.Forms.Panel
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStripTop.SuspendLayout()
        Me.PanelMenu.SuspendLayout()
        CType(Me.PictureBoxFullScreen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxButtonSeparator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFSHideMenuBar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFSMinimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxFSExitRDTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStripTop
        '
        Me.MenuStripTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MenuStripTop.GripMargin = New System.Windows.Forms.Padding(0)
        Me.MenuStripTop.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConnectionToolStripMenuItem, Me.FavoritesToolStripMenuItem})
        Me.MenuStripTop.Location = New System.Drawing.Point(0, 0)
        Me.MenuStripTop.Name = "MenuStripTop"
        Me.MenuStripTop.Padding = New System.Windows.Forms.Padding(0)
        Me.MenuStripTop.Size = New System.Drawing.Size(692, 22)
        Me.MenuStripTop.TabIndex = 1
        '
        'ConnectionToolStripMenuItem
        '
        Me.ConnectionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewTabToolStripMenuItem, Me.NewDetachedFloatingTabPaneToolStripMenuItem, Me.ToolStripSeparator1, Me.FullScreenToolStripMenuItem, Me.HideMenuBarToolStripMenuItem, Me.ToolStripSeparator2, Me.SaveActiveTabToFavoritesToolStripMenuItem, Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem, Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem, Me.ReconnectActiveTabToolStripMenuItem, Me.DisconnectActiveTabToolStripMenuItem, Me.CloseActiveTabToolStripMenuItem, Me.ToolStripSeparator3, Me.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem, Me.CloseAllTabsInActivePaneToolStripMenuItem, Me.CloseAllTabsInThisFloatingTabPanelToolStripMenuItem})
        Me.ConnectionToolStripMenuItem.Name = "ConnectionToolStripMenuItem"
        Me.ConnectionToolStripMenuItem.Size = New System.Drawing.Size(79, 22)
        Me.ConnectionToolStripMenuItem.Text = "&Connection"
        '
        'NewTabToolStripMenuItem
        '
        Me.NewTabToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InActivePaneToolStripMenuItem, Me.ToolStripSeparator5, Me.InNewPaneToTheRightToolStripMenuItem, Me.InNewPaneToTheLeftToolStripMenuItem, Me.InNewPaneAboveToolStripMenuItem, Me.InNewPaneBelowToolStripMenuItem, Me.ToolStripSeparator4, Me.DetachedFloatingToolStripMenuItem})
        Me.NewTabToolStripMenuItem.Image = My.Resources.Resources.Add
        Me.NewTabToolStripMenuItem.Name = "NewTabToolStripMenuItem"
        Me.NewTabToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.NewTabToolStripMenuItem.Text = "&New Tab"
        '
        'InActivePaneToolStripMenuItem
        '
        Me.InActivePaneToolStripMenuItem.Name = "InActivePaneToolStripMenuItem"
        Me.InActivePaneToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.InActivePaneToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.InActivePaneToolStripMenuItem.Text = "In Active Pane"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(271, 6)
        '
        'InNewPaneToTheRightToolStripMenuItem
        '
        Me.InNewPaneToTheRightToolStripMenuItem.Name = "InNewPaneToTheRightToolStripMenuItem"
        Me.InNewPaneToTheRightToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.InNewPaneToTheRightToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.InNewPaneToTheRightToolStripMenuItem.Text = "In New Pane to the Right"
        '
        'InNewPaneToTheLeftToolStripMenuItem
        '
        Me.InNewPaneToTheLeftToolStripMenuItem.Name = "InNewPaneToTheLeftToolStripMenuItem"
        Me.InNewPaneToTheLeftToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.InNewPaneToTheLeftToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.InNewPaneToTheLeftToolStripMenuItem.Text = "In New Pane to the Left"
        '
        'InNewPaneAboveToolStripMenuItem
        '
        Me.InNewPaneAboveToolStripMenuItem.Name = "InNewPaneAboveToolStripMenuItem"
        Me.InNewPaneAboveToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.InNewPaneAboveToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.InNewPaneAboveToolStripMenuItem.Text = "In New Pane Above"
        '
        'InNewPaneBelowToolStripMenuItem
        '
        Me.InNewPaneBelowToolStripMenuItem.Name = "InNewPaneBelowToolStripMenuItem"
        Me.InNewPaneBelowToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.D4), System.Windows.Forms.Keys)
        Me.InNewPaneBelowToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.InNewPaneBelowToolStripMenuItem.Text = "In New Pane Below"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(271, 6)
        '
        'DetachedFloatingToolStripMenuItem
        '
        Me.DetachedFloatingToolStripMenuItem.Name = "DetachedFloatingToolStripMenuItem"
        Me.DetachedFloatingToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.D0), System.Windows.Forms.Keys)
        Me.DetachedFloatingToolStripMenuItem.Size = New System.Drawing.Size(274, 22)
        Me.DetachedFloatingToolStripMenuItem.Text = "Detached (Floating)"
        '
        'NewDetachedFloatingTabPaneToolStripMenuItem
        '
        Me.NewDetachedFloatingTabPaneToolStripMenuItem.Image = My.Resources.Resources.add_panel
        Me.NewDetachedFloatingTabPaneToolStripMenuItem.Name = "NewDetachedFloatingTabPaneToolStripMenuItem"
        Me.NewDetachedFloatingTabPaneToolStripMenuItem.ShortcutKeys = CType(System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N Or System.Windows.Forms.Keys.Shift, System.Windows.Forms.Keys)
        Me.NewDetachedFloatingTabPaneToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.NewDetachedFloatingTabPaneToolStripMenuItem.Text = "Ne&w Detached (Floating) Tab Panel"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(333, 6)
        '
        'FullScreenToolStripMenuItem
        '
        Me.FullScreenToolStripMenuItem.Image = My.Resources.Resources.ToggleFullScreen
        Me.FullScreenToolStripMenuItem.Name = "FullScreenToolStripMenuItem"
        Me.FullScreenToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.FullScreenToolStripMenuItem.Text = "&Full Screen"
        '
        'HideMenuBarToolStripMenuItem
        '
        Me.HideMenuBarToolStripMenuItem.Enabled = False
        Me.HideMenuBarToolStripMenuItem.Image = My.Resources.Resources.FS_Collapse
        Me.HideMenuBarToolStripMenuItem.Name = "HideMenuBarToolStripMenuItem"
        Me.HideMenuBarToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.HideMenuBarToolStripMenuItem.Text = "&Hide Menu Bar"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(333, 6)
        '
        'SaveActiveTabToFavoritesToolStripMenuItem
        '
        Me.SaveActiveTabToFavoritesToolStripMenuItem.Enabled = False
        Me.SaveActiveTabToFavoritesToolStripMenuItem.Image = My.Resources.Resources.new_add_favorite
        Me.SaveActiveTabToFavoritesToolStripMenuItem.Name = "SaveActiveTabToFavoritesToolStripMenuItem"
        Me.SaveActiveTabToFavoritesToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.SaveActiveTabToFavoritesToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.SaveActiveTabToFavoritesToolStripMenuItem.Text = "&Save Active Tab to Favorites"
        '
        'ScreenCaptureActiveTabToClipboardToolStripMenuItem
        '
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem.Enabled = False
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem.Image = My.Resources.Resources.camera
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem.Name = "ScreenCaptureActiveTabToClipboardToolStripMenuItem"
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.ScreenCaptureActiveTabToClipboardToolStripMenuItem.Text = "Screen Capture Active Tab to Clip&board"
        '
        'ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem
        '
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Enabled = False
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Image = My.Resources.Resources.camera_region
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Name = "ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem"
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Text = "Screen Capture Re&gion of Active Tab to Clipboard"
        '
        'ReconnectActiveTabToolStripMenuItem
        '
        Me.ReconnectActiveTabToolStripMenuItem.Enabled = False
        Me.ReconnectActiveTabToolStripMenuItem.Image = My.Resources.Resources.repeat
        Me.ReconnectActiveTabToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ReconnectActiveTabToolStripMenuItem.Name = "ReconnectActiveTabToolStripMenuItem"
        Me.ReconnectActiveTabToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.ReconnectActiveTabToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.ReconnectActiveTabToolStripMenuItem.Text = "&Reconnect Active Tab"
        '
        'DisconnectActiveTabToolStripMenuItem
        '
        Me.DisconnectActiveTabToolStripMenuItem.Enabled = False
        Me.DisconnectActiveTabToolStripMenuItem.Image = My.Resources.Resources.stopbox
        Me.DisconnectActiveTabToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DisconnectActiveTabToolStripMenuItem.Name = "DisconnectActiveTabToolStripMenuItem"
        Me.DisconnectActiveTabToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.DisconnectActiveTabToolStripMenuItem.Text = "&Disconnect Active Tab"
        '
        'CloseActiveTabToolStripMenuItem
        '
        Me.CloseActiveTabToolStripMenuItem.Image = My.Resources.Resources.CloseTab2
        Me.CloseActiveTabToolStripMenuItem.Name = "CloseActiveTabToolStripMenuItem"
        Me.CloseActiveTabToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.CloseActiveTabToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.CloseActiveTabToolStripMenuItem.Text = "&Close Active Tab"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(333, 6)
        '
        'CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem
        '
        Me.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.Name = "CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem"
        Me.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.Text = "Close All Tabs in Active Pane &Except Active Tab"
        '
        'CloseAllTabsInActivePaneToolStripMenuItem
        '
        Me.CloseAllTabsInActivePaneToolStripMenuItem.Name = "CloseAllTabsInActivePaneToolStripMenuItem"
        Me.CloseAllTabsInActivePaneToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.CloseAllTabsInActivePaneToolStripMenuItem.Text = "Close All Tabs in Active &Pane"
        '
        'CloseAllTabsInThisFloatingTabPanelToolStripMenuItem
        '
        Me.CloseAllTabsInThisFloatingTabPanelToolStripMenuItem.Name = "CloseAllTabsInThisFloatingTabPanelToolStripMenuItem"
        Me.CloseAllTabsInThisFloatingTabPanelToolStripMenuItem.Size = New System.Drawing.Size(336, 22)
        Me.CloseAllTabsInThisFloatingTabPanelToolStripMenuItem.Text = "Close This Floating Tab Panel and &All Tabs Within It"
        '
        'FavoritesToolStripMenuItem
        '
        Me.FavoritesToolStripMenuItem.Name = "FavoritesToolStripMenuItem"
        Me.FavoritesToolStripMenuItem.Size = New System.Drawing.Size(65, 22)
        Me.FavoritesToolStripMenuItem.Text = "&Favorites"
        '
        'PanelMenu
        '
        Me.PanelMenu.Controls.Add(Me.PictureBoxFullScreen)
        Me.PanelMenu.Controls.Add(Me.MenuStripTop)
        Me.PanelMenu.Controls.Add(Me.PictureBoxButtonSeparator)
        Me.PanelMenu.Controls.Add(Me.PictureBoxFSHideMenuBar)
        Me.PanelMenu.Controls.Add(Me.PictureBoxFSMinimize)
        Me.PanelMenu.Controls.Add(Me.PictureBoxFSExitRDTabs)
        Me.PanelMenu.Controls.Add(Me.PanelHiddenMenu)
        Me.PanelMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMenu.Location = New System.Drawing.Point(0, 0)
        Me.PanelMenu.Name = "PanelMenu"
        Me.PanelMenu.Size = New System.Drawing.Size(692, 22)
        Me.PanelMenu.TabIndex = 2
        '
        'PictureBoxFullScreen
        '
        Me.PictureBoxFullScreen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFullScreen.Image = My.Resources.Resources.ToggleFullScreen
        Me.PictureBoxFullScreen.Location = New System.Drawing.Point(674, 2)
        Me.PictureBoxFullScreen.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxFullScreen.Name = "PictureBoxFullScreen"
        Me.PictureBoxFullScreen.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFullScreen.TabIndex = 4
        Me.PictureBoxFullScreen.TabStop = False
        Me.PictureBoxFullScreen.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxFullScreen, "Toggle Full Screen Mode")
        '
        'PictureBoxButtonSeparator
        '
        Me.PictureBoxButtonSeparator.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxButtonSeparator.BackColor = System.Drawing.SystemColors.ControlDark
        Me.PictureBoxButtonSeparator.Location = New System.Drawing.Point(628, -31)
        Me.PictureBoxButtonSeparator.Name = "PictureBoxButtonSeparator"
        Me.PictureBoxButtonSeparator.Size = New System.Drawing.Size(1, 100)
        Me.PictureBoxButtonSeparator.TabIndex = 9
        Me.PictureBoxButtonSeparator.TabStop = False
        Me.PictureBoxButtonSeparator.Visible = False
        '
        'PictureBoxFSHideMenuBar
        '
        Me.PictureBoxFSHideMenuBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFSHideMenuBar.Enabled = False
        Me.PictureBoxFSHideMenuBar.Image = My.Resources.Resources.FS_Collapse
        Me.PictureBoxFSHideMenuBar.Location = New System.Drawing.Point(655, 2)
        Me.PictureBoxFSHideMenuBar.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxFSHideMenuBar.Name = "PictureBoxFSHideMenuBar"
        Me.PictureBoxFSHideMenuBar.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFSHideMenuBar.TabIndex = 8
        Me.PictureBoxFSHideMenuBar.TabStop = False
        Me.PictureBoxFSHideMenuBar.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxFSHideMenuBar, "Show/Hide Menu Bar")
        Me.PictureBoxFSHideMenuBar.Visible = False
        '
        'PictureBoxFSMinimize
        '
        Me.PictureBoxFSMinimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFSMinimize.Enabled = False
        Me.PictureBoxFSMinimize.Image = My.Resources.Resources.FS_Minimize
        Me.PictureBoxFSMinimize.Location = New System.Drawing.Point(636, 2)
        Me.PictureBoxFSMinimize.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxFSMinimize.Name = "PictureBoxFSMinimize"
        Me.PictureBoxFSMinimize.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFSMinimize.TabIndex = 7
        Me.PictureBoxFSMinimize.TabStop = False
        Me.PictureBoxFSMinimize.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxFSMinimize, "Minimize This Floating Tab Panel")
        Me.PictureBoxFSMinimize.Visible = False
        '
        'PictureBoxFSExitRDTabs
        '
        Me.PictureBoxFSExitRDTabs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxFSExitRDTabs.Enabled = False
        Me.PictureBoxFSExitRDTabs.Image = My.Resources.Resources.FS_Exit
        Me.PictureBoxFSExitRDTabs.Location = New System.Drawing.Point(674, 2)
        Me.PictureBoxFSExitRDTabs.Margin = New System.Windows.Forms.Padding(1)
        Me.PictureBoxFSExitRDTabs.Name = "PictureBoxFSExitRDTabs"
        Me.PictureBoxFSExitRDTabs.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxFSExitRDTabs.TabIndex = 6
        Me.PictureBoxFSExitRDTabs.TabStop = False
        Me.PictureBoxFSExitRDTabs.Tag = ""
        Me.ToolTipMain.SetToolTip(Me.PictureBoxFSExitRDTabs, "Close This Floating Tab Panel")
        Me.PictureBoxFSExitRDTabs.Visible = False
        '
        'PanelHiddenMenu
        '
        Me.PanelHiddenMenu.BackColor = System.Drawing.SystemColors.Menu
        Me.PanelHiddenMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHiddenMenu.Location = New System.Drawing.Point(0, 0)
        Me.PanelHiddenMenu.Name = "PanelHiddenMenu"
        Me.PanelHiddenMenu.Size = New System.Drawing.Size(692, 22)
        Me.PanelHiddenMenu.TabIndex = 10
        '
        'ToolTipMain
        '
        Me.ToolTipMain.AutoPopDelay = 10000
        Me.ToolTipMain.InitialDelay = 500
        Me.ToolTipMain.ReshowDelay = 100
        '
        'FloatingPanel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(692, 471)
        Me.Controls.Add(Me.PanelMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStripTop
        Me.MinimumSize = New System.Drawing.Size(200, 200)
        Me.Name = "FloatingPanel"
        Me.Text = "Tab Panel - RD Tabs"
        Me.MenuStripTop.ResumeLayout(False)
        Me.MenuStripTop.PerformLayout()
        Me.PanelMenu.ResumeLayout(False)
        Me.PanelMenu.PerformLayout()
        CType(Me.PictureBoxFullScreen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxButtonSeparator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFSHideMenuBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFSMinimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxFSExitRDTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MenuStripTop As System.Windows.Forms.MenuStrip
    Friend WithEvents ConnectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewDetachedFloatingTabPaneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelMenu As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FullScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideMenuBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveActiveTabToFavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScreenCaptureActiveTabToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReconnectActiveTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisconnectActiveTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseActiveTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllTabsInActivePaneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllTabsInThisFloatingTabPanelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InActivePaneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InNewPaneToTheLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InNewPaneToTheRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InNewPaneAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InNewPaneBelowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DetachedFloatingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBoxButtonSeparator As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxFSHideMenuBar As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxFSMinimize As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxFSExitRDTabs As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxFullScreen As System.Windows.Forms.PictureBox
    Friend WithEvents PanelHiddenMenu As System.Windows.Forms.Panel
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
End Class
