Partial Class Options
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Options))
        Me.TabControlSettings = New System.Windows.Forms.TabControl
        Me.TabPageGeneral = New System.Windows.Forms.TabPage
        Me.GroupBoxInputHooks = New System.Windows.Forms.GroupBox
        Me.LinkLabelMouseHookInfo = New System.Windows.Forms.LinkLabel
        Me.LinkLabelKeyboardHookInfo = New System.Windows.Forms.LinkLabel
        Me.CheckBoxEnableLowLevelMouseHook = New System.Windows.Forms.CheckBox
        Me.CheckBoxEnableLowLevelKeyboardHook = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CheckBoxTemporarilyUnhideMenuBar = New System.Windows.Forms.CheckBox
        Me.CheckBoxHideMenuBar = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LinkLabelCacheConnectionProperties = New System.Windows.Forms.LinkLabel
        Me.CheckBoxInlineAutoComplete = New System.Windows.Forms.CheckBox
        Me.CheckBoxDisableSplashScreen = New System.Windows.Forms.CheckBox
        Me.CheckBoxCacheConnectionProperties = New System.Windows.Forms.CheckBox
        Me.CheckBoxShowConsoleOnOutput = New System.Windows.Forms.CheckBox
        Me.CheckBoxAutoUpdateNotify = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.CheckBoxShowInTaskBar = New System.Windows.Forms.CheckBox
        Me.CheckBoxShowIconInTaskTray = New System.Windows.Forms.CheckBox
        Me.TabPageConnections = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.NumericUpDownReconnectionAttemptSeconds = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownRedialPause = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownReconnectionAttempts = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownRedialTimes = New System.Windows.Forms.NumericUpDown
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.LabelMRUServers = New System.Windows.Forms.Label
        Me.NumericUpDownMRUServers = New System.Windows.Forms.NumericUpDown
        Me.CheckBoxRemoveFromMRUOnFailure = New System.Windows.Forms.CheckBox
        Me.CheckBoxStealFocus = New System.Windows.Forms.CheckBox
        Me.TabPageFavorites = New System.Windows.Forms.TabPage
        Me.GroupBoxFavoriteLinkBehavior = New System.Windows.Forms.GroupBox
        Me.RadioButtonAlwaysOpenNewTab = New System.Windows.Forms.RadioButton
        Me.RadioButtonOpenNeverConnected = New System.Windows.Forms.RadioButton
        Me.RadioButtonAlwaysOpenCurrentTab = New System.Windows.Forms.RadioButton
        Me.RadioButtonOpenNotConnected = New System.Windows.Forms.RadioButton
        Me.LabelHint = New System.Windows.Forms.Label
        Me.LinkLabelHelpFavoriteFolder = New System.Windows.Forms.LinkLabel
        Me.CheckBoxSavePasswords = New System.Windows.Forms.CheckBox
        Me.LabelFavorite = New System.Windows.Forms.Label
        Me.LabelFolder = New System.Windows.Forms.Label
        Me.ButtonClearFavoriteEntry = New System.Windows.Forms.Button
        Me.ButtonSelectFavorite = New System.Windows.Forms.Button
        Me.ButtonSelectFavoriteFolder = New System.Windows.Forms.Button
        Me.CheckBoxFavoritesAutoConnect = New System.Windows.Forms.CheckBox
        Me.CheckBoxAppStartAutomaticallyConnect = New System.Windows.Forms.CheckBox
        Me.CheckBoxFavoriteOnStartup = New System.Windows.Forms.CheckBox
        Me.TextBoxStartupFolder = New System.Windows.Forms.TextBox
        Me.TextBoxStartupFavorite = New System.Windows.Forms.TextBox
        Me.TabPageTabs = New System.Windows.Forms.TabPage
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.RadioButtonLeftCornerButton = New System.Windows.Forms.RadioButton
        Me.RadioButtonNewTabTab = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBoxTabTitle = New System.Windows.Forms.GroupBox
        Me.ButtonResetToDefault = New System.Windows.Forms.Button
        Me.ButtonResetToClassic = New System.Windows.Forms.Button
        Me.NumericUpDownLimitTitleLength = New System.Windows.Forms.NumericUpDown
        Me.CheckBoxLimitTitleLength = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelNewConnection = New System.Windows.Forms.Label
        Me.TextBoxDisconnected = New System.Windows.Forms.TextBox
        Me.TextBoxConnected = New System.Windows.Forms.TextBox
        Me.TextBoxConnecting = New System.Windows.Forms.TextBox
        Me.TextBoxNewConnection = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.RadioButtonLeft = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.NumericUpDownDetachedHeight = New System.Windows.Forms.NumericUpDown
        Me.CheckBoxAutomaticallyCloseTabOnDisconnect = New System.Windows.Forms.CheckBox
        Me.CheckBoxMiddleClickClose = New System.Windows.Forms.CheckBox
        Me.NumericUpDownDetachedWidth = New System.Windows.Forms.NumericUpDown
        Me.RadioButtonRight = New System.Windows.Forms.RadioButton
        Me.TabPageThumbnailSelector = New System.Windows.Forms.TabPage
        Me.CheckBoxKeyboardFocus = New System.Windows.Forms.CheckBox
        Me.CheckBoxTabSelectorAutoSelect = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.NumericUpDownThumbnailWidth = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownThumbnailHeight = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabPageSysKeys = New System.Windows.Forms.TabPage
        Me.LabelHookWarning = New System.Windows.Forms.Label
        Me.LinkLabelShowSysKeys = New System.Windows.Forms.LinkLabel
        Me.Label9 = New System.Windows.Forms.Label
        Me.ComboBoxSysKeyFirstKeyStroke = New System.Windows.Forms.ComboBox
        Me.LabelFirstKeyStroke = New System.Windows.Forms.Label
        Me.CheckBoxShowNotificationSysKey = New System.Windows.Forms.CheckBox
        Me.CheckBoxUseSysKeyShortcuts = New System.Windows.Forms.CheckBox
        Me.TabPageWarnings = New System.Windows.Forms.TabPage
        Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane = New System.Windows.Forms.CheckBox
        Me.CheckBoxPromptBeforeClosingAllTabsInATabPane = New System.Windows.Forms.CheckBox
        Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes = New System.Windows.Forms.CheckBox
        Me.CheckBoxWarningClosingTab = New System.Windows.Forms.CheckBox
        Me.CheckBoxTSGSupport = New System.Windows.Forms.CheckBox
        Me.CheckBoxWarningClosingApp = New System.Windows.Forms.CheckBox
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.ButtonExport = New System.Windows.Forms.Button
        Me.ButtonImport = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonApply = New System.Windows.Forms.Button
        Me.PanelTop = New System.Windows.Forms.Panel
        Me.TabControlSettings.SuspendLayout()
        Me.TabPageGeneral.SuspendLayout()
        Me.GroupBoxInputHooks.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPageConnections.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.NumericUpDownReconnectionAttemptSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownRedialPause, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownReconnectionAttempts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownRedialTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.NumericUpDownMRUServers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageFavorites.SuspendLayout()
        Me.GroupBoxFavoriteLinkBehavior.SuspendLayout()
        Me.TabPageTabs.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBoxTabTitle.SuspendLayout()
        CType(Me.NumericUpDownLimitTitleLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownDetachedHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownDetachedWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageThumbnailSelector.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.NumericUpDownThumbnailWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownThumbnailHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageSysKeys.SuspendLayout()
        Me.TabPageWarnings.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        'TabControlSettings
        Me.TabControlSettings.Controls.Add(Me.TabPageGeneral)
        Me.TabControlSettings.Controls.Add(Me.TabPageConnections)
        Me.TabControlSettings.Controls.Add(Me.TabPageFavorites)
        Me.TabControlSettings.Controls.Add(Me.TabPageTabs)
        Me.TabControlSettings.Controls.Add(Me.TabPageThumbnailSelector)
        Me.TabControlSettings.Controls.Add(Me.TabPageSysKeys)
        Me.TabControlSettings.Controls.Add(Me.TabPageWarnings)
        Me.TabControlSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlSettings.Location = New System.Drawing.Point(2, 2)
        Me.TabControlSettings.Name = "TabControlSettings"
        Me.TabControlSettings.SelectedIndex = 0
        Me.TabControlSettings.Size = New System.Drawing.Size(488, 349)
        Me.TabControlSettings.TabIndex = 0
        'TabPageGeneral
        Me.TabPageGeneral.Controls.Add(Me.GroupBoxInputHooks)
        Me.TabPageGeneral.Controls.Add(Me.GroupBox4)
        Me.TabPageGeneral.Controls.Add(Me.GroupBox1)
        Me.TabPageGeneral.Controls.Add(Me.GroupBox3)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 22)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.TabPageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGeneral.Size = New System.Drawing.Size(480, 323)
        Me.TabPageGeneral.TabIndex = 0
        Me.TabPageGeneral.Text = "General"
        Me.TabPageGeneral.UseVisualStyleBackColor = True
        'GroupBoxInputHooks
        Me.GroupBoxInputHooks.Controls.Add(Me.LinkLabelMouseHookInfo)
        Me.GroupBoxInputHooks.Controls.Add(Me.LinkLabelKeyboardHookInfo)
        Me.GroupBoxInputHooks.Controls.Add(Me.CheckBoxEnableLowLevelMouseHook)
        Me.GroupBoxInputHooks.Controls.Add(Me.CheckBoxEnableLowLevelKeyboardHook)
        Me.GroupBoxInputHooks.Location = New System.Drawing.Point(6, 119)
        Me.GroupBoxInputHooks.Name = "GroupBoxInputHooks"
        Me.GroupBoxInputHooks.Size = New System.Drawing.Size(466, 66)
        Me.GroupBoxInputHooks.TabIndex = 2
        Me.GroupBoxInputHooks.TabStop = False
        Me.GroupBoxInputHooks.Text = "Input Hooks"
        'LinkLabelMouseHookInfo
        Me.LinkLabelMouseHookInfo.AutoSize = True
        Me.LinkLabelMouseHookInfo.Location = New System.Drawing.Point(385, 42)
        Me.LinkLabelMouseHookInfo.Name = "LinkLabelMouseHookInfo"
        Me.LinkLabelMouseHookInfo.Size = New System.Drawing.Size(52, 13)
        Me.LinkLabelMouseHookInfo.TabIndex = 3
        Me.LinkLabelMouseHookInfo.TabStop = True
        Me.LinkLabelMouseHookInfo.Text = "More Info"
        'LinkLabelKeyboardHookInfo
        Me.LinkLabelKeyboardHookInfo.AutoSize = True
        Me.LinkLabelKeyboardHookInfo.Location = New System.Drawing.Point(385, 20)
        Me.LinkLabelKeyboardHookInfo.Name = "LinkLabelKeyboardHookInfo"
        Me.LinkLabelKeyboardHookInfo.Size = New System.Drawing.Size(52, 13)
        Me.LinkLabelKeyboardHookInfo.TabIndex = 1
        Me.LinkLabelKeyboardHookInfo.TabStop = True
        Me.LinkLabelKeyboardHookInfo.Text = "More Info"
        'CheckBoxEnableLowLevelMouseHook
        Me.CheckBoxEnableLowLevelMouseHook.AutoSize = True
        Me.CheckBoxEnableLowLevelMouseHook.Checked = My.MySettings.Default.EnableMouseHook
        Me.CheckBoxEnableLowLevelMouseHook.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxEnableLowLevelMouseHook.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "EnableMouseHook", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxEnableLowLevelMouseHook.Location = New System.Drawing.Point(6, 41)
        Me.CheckBoxEnableLowLevelMouseHook.Name = "CheckBoxEnableLowLevelMouseHook"
        Me.CheckBoxEnableLowLevelMouseHook.Size = New System.Drawing.Size(337, 17)
        Me.CheckBoxEnableLowLevelMouseHook.TabIndex = 2
        Me.CheckBoxEnableLowLevelMouseHook.Text = "Enable application mouse hook (requires RD Tabs to be restarted)"
        Me.CheckBoxEnableLowLevelMouseHook.UseVisualStyleBackColor = True
        'CheckBoxEnableLowLevelKeyboardHook
        Me.CheckBoxEnableLowLevelKeyboardHook.AutoSize = True
        Me.CheckBoxEnableLowLevelKeyboardHook.Checked = My.MySettings.Default.EnableKeyboardHook
        Me.CheckBoxEnableLowLevelKeyboardHook.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxEnableLowLevelKeyboardHook.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "EnableKeyboardHook", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxEnableLowLevelKeyboardHook.Location = New System.Drawing.Point(6, 19)
        Me.CheckBoxEnableLowLevelKeyboardHook.Name = "CheckBoxEnableLowLevelKeyboardHook"
        Me.CheckBoxEnableLowLevelKeyboardHook.Size = New System.Drawing.Size(340, 17)
        Me.CheckBoxEnableLowLevelKeyboardHook.TabIndex = 0
        Me.CheckBoxEnableLowLevelKeyboardHook.Text = "Enable low-level keyboard hook (requires RD Tabs to be restarted)"
        Me.CheckBoxEnableLowLevelKeyboardHook.UseVisualStyleBackColor = True
        'GroupBox4
        Me.GroupBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.CheckBoxTemporarilyUnhideMenuBar)
        Me.GroupBox4.Controls.Add(Me.CheckBoxHideMenuBar)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 51)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(466, 65)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Menu Bar"
        'CheckBoxTemporarilyUnhideMenuBar
        Me.CheckBoxTemporarilyUnhideMenuBar.AutoSize = True
        Me.CheckBoxTemporarilyUnhideMenuBar.Checked = My.MySettings.Default.HiddenMenuBarRequiesClickToReturn
        Me.CheckBoxTemporarilyUnhideMenuBar.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "HiddenMenuBarRequiesClickToReturn", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxTemporarilyUnhideMenuBar.Location = New System.Drawing.Point(6, 19)
        Me.CheckBoxTemporarilyUnhideMenuBar.Name = "CheckBoxTemporarilyUnhideMenuBar"
        Me.CheckBoxTemporarilyUnhideMenuBar.Size = New System.Drawing.Size(446, 17)
        Me.CheckBoxTemporarilyUnhideMenuBar.TabIndex = 0
        Me.CheckBoxTemporarilyUnhideMenuBar.Text = "Do not show menu when mouse hovers at top of screen (require a mouse click to unh" & _
            "ide)"
        Me.CheckBoxTemporarilyUnhideMenuBar.UseVisualStyleBackColor = True
        'CheckBoxHideMenuBar
        Me.CheckBoxHideMenuBar.AutoSize = True
        Me.CheckBoxHideMenuBar.Checked = My.MySettings.Default.FullScreenHideMenuBar
        Me.CheckBoxHideMenuBar.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "FullScreenHideMenuBar", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxHideMenuBar.Location = New System.Drawing.Point(6, 41)
        Me.CheckBoxHideMenuBar.Name = "CheckBoxHideMenuBar"
        Me.CheckBoxHideMenuBar.Size = New System.Drawing.Size(303, 17)
        Me.CheckBoxHideMenuBar.TabIndex = 1
        Me.CheckBoxHideMenuBar.Text = "Automatically hide when switching into ""Full Screen Mode"""
        Me.CheckBoxHideMenuBar.UseVisualStyleBackColor = True
        'GroupBox1
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.LinkLabelCacheConnectionProperties)
        Me.GroupBox1.Controls.Add(Me.CheckBoxInlineAutoComplete)
        Me.GroupBox1.Controls.Add(Me.CheckBoxDisableSplashScreen)
        Me.GroupBox1.Controls.Add(Me.CheckBoxCacheConnectionProperties)
        Me.GroupBox1.Controls.Add(Me.CheckBoxShowConsoleOnOutput)
        Me.GroupBox1.Controls.Add(Me.CheckBoxAutoUpdateNotify)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 188)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(466, 130)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Miscellaneous"
        'LinkLabelCacheConnectionProperties
        Me.LinkLabelCacheConnectionProperties.AutoSize = True
        Me.LinkLabelCacheConnectionProperties.Location = New System.Drawing.Point(385, 108)
        Me.LinkLabelCacheConnectionProperties.Name = "LinkLabelCacheConnectionProperties"
        Me.LinkLabelCacheConnectionProperties.Size = New System.Drawing.Size(52, 13)
        Me.LinkLabelCacheConnectionProperties.TabIndex = 3
        Me.LinkLabelCacheConnectionProperties.TabStop = True
        Me.LinkLabelCacheConnectionProperties.Text = "More Info"
        'CheckBoxInlineAutoComplete
        Me.CheckBoxInlineAutoComplete.AutoSize = True
        Me.CheckBoxInlineAutoComplete.Checked = My.MySettings.Default.InlineAutocomplete
        Me.CheckBoxInlineAutoComplete.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "InlineAutocomplete", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxInlineAutoComplete.Location = New System.Drawing.Point(6, 19)
        Me.CheckBoxInlineAutoComplete.Name = "CheckBoxInlineAutoComplete"
        Me.CheckBoxInlineAutoComplete.Size = New System.Drawing.Size(265, 17)
        Me.CheckBoxInlineAutoComplete.TabIndex = 0
        Me.CheckBoxInlineAutoComplete.Text = "Enable ""Inline Auto-Complete"" for computer names"
        Me.CheckBoxInlineAutoComplete.UseVisualStyleBackColor = True
        'CheckBoxDisableSplashScreen
        Me.CheckBoxDisableSplashScreen.AutoSize = True
        Me.CheckBoxDisableSplashScreen.Checked = My.MySettings.Default.HideSplashScreen
        Me.CheckBoxDisableSplashScreen.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "HideSplashScreen", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxDisableSplashScreen.Location = New System.Drawing.Point(6, 41)
        Me.CheckBoxDisableSplashScreen.Name = "CheckBoxDisableSplashScreen"
        Me.CheckBoxDisableSplashScreen.Size = New System.Drawing.Size(233, 17)
        Me.CheckBoxDisableSplashScreen.TabIndex = 1
        Me.CheckBoxDisableSplashScreen.Text = "Disable splash screen on application launch"
        Me.CheckBoxDisableSplashScreen.UseVisualStyleBackColor = True
        'CheckBoxCacheConnectionProperties
        Me.CheckBoxCacheConnectionProperties.AutoSize = True
        Me.CheckBoxCacheConnectionProperties.Checked = My.MySettings.Default.CacheConnectionProperties
        Me.CheckBoxCacheConnectionProperties.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "CacheConnectionProperties", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxCacheConnectionProperties.Location = New System.Drawing.Point(6, 107)
        Me.CheckBoxCacheConnectionProperties.Name = "CheckBoxCacheConnectionProperties"
        Me.CheckBoxCacheConnectionProperties.Size = New System.Drawing.Size(354, 17)
        Me.CheckBoxCacheConnectionProperties.TabIndex = 2
        Me.CheckBoxCacheConnectionProperties.Text = "Cache connection properties (username, domain, certificate warnings)"
        Me.CheckBoxCacheConnectionProperties.UseVisualStyleBackColor = True
        'CheckBoxShowConsoleOnOutput
        Me.CheckBoxShowConsoleOnOutput.AutoSize = True
        Me.CheckBoxShowConsoleOnOutput.Checked = My.MySettings.Default.AutomaticallyShowConsoleWindowOnOutput
        Me.CheckBoxShowConsoleOnOutput.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "AutomaticallyShowConsoleWindowOnOutput", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxShowConsoleOnOutput.Location = New System.Drawing.Point(6, 85)
        Me.CheckBoxShowConsoleOnOutput.Name = "CheckBoxShowConsoleOnOutput"
        Me.CheckBoxShowConsoleOnOutput.Size = New System.Drawing.Size(412, 17)
        Me.CheckBoxShowConsoleOnOutput.TabIndex = 2
        Me.CheckBoxShowConsoleOnOutput.Text = "Automatically open the console window when new output is printed to the console"
        Me.CheckBoxShowConsoleOnOutput.UseVisualStyleBackColor = True
        'CheckBoxAutoUpdateNotify
        Me.CheckBoxAutoUpdateNotify.AutoSize = True
        Me.CheckBoxAutoUpdateNotify.Checked = My.MySettings.Default.AutoUpdateCheck
        Me.CheckBoxAutoUpdateNotify.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAutoUpdateNotify.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "AutoUpdateCheck", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxAutoUpdateNotify.Location = New System.Drawing.Point(6, 63)
        Me.CheckBoxAutoUpdateNotify.Name = "CheckBoxAutoUpdateNotify"
        Me.CheckBoxAutoUpdateNotify.Size = New System.Drawing.Size(259, 17)
        Me.CheckBoxAutoUpdateNotify.TabIndex = 2
        Me.CheckBoxAutoUpdateNotify.Text = "Automatically check for new versions of RD Tabs"
        Me.CheckBoxAutoUpdateNotify.UseVisualStyleBackColor = True
        'GroupBox3
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.CheckBoxShowInTaskBar)
        Me.GroupBox3.Controls.Add(Me.CheckBoxShowIconInTaskTray)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(466, 42)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Display"
        'CheckBoxShowInTaskBar
        Me.CheckBoxShowInTaskBar.AutoSize = True
        Me.CheckBoxShowInTaskBar.Checked = My.MySettings.Default.ShowInTaskBar
        Me.CheckBoxShowInTaskBar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxShowInTaskBar.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "ShowInTaskBar", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxShowInTaskBar.Location = New System.Drawing.Point(6, 19)
        Me.CheckBoxShowInTaskBar.Name = "CheckBoxShowInTaskBar"
        Me.CheckBoxShowInTaskBar.Size = New System.Drawing.Size(159, 17)
        Me.CheckBoxShowInTaskBar.TabIndex = 0
        Me.CheckBoxShowInTaskBar.Text = "Show application in task bar"
        Me.CheckBoxShowInTaskBar.UseVisualStyleBackColor = True
        'CheckBoxShowIconInTaskTray
        Me.CheckBoxShowIconInTaskTray.AutoSize = True
        Me.CheckBoxShowIconInTaskTray.Checked = My.MySettings.Default.ShowIconInTaskTray
        Me.CheckBoxShowIconInTaskTray.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "ShowIconInTaskTray", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxShowIconInTaskTray.Location = New System.Drawing.Point(225, 19)
        Me.CheckBoxShowIconInTaskTray.Name = "CheckBoxShowIconInTaskTray"
        Me.CheckBoxShowIconInTaskTray.Size = New System.Drawing.Size(130, 17)
        Me.CheckBoxShowIconInTaskTray.TabIndex = 1
        Me.CheckBoxShowIconInTaskTray.Text = "Show icon in task tray"
        Me.CheckBoxShowIconInTaskTray.UseVisualStyleBackColor = True
        'TabPageConnections
        Me.TabPageConnections.Controls.Add(Me.GroupBox6)
        Me.TabPageConnections.Controls.Add(Me.GroupBox5)
        Me.TabPageConnections.Controls.Add(Me.CheckBoxStealFocus)
        Me.TabPageConnections.Location = New System.Drawing.Point(4, 22)
        Me.TabPageConnections.Name = "TabPageConnections"
        Me.TabPageConnections.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageConnections.Size = New System.Drawing.Size(480, 323)
        Me.TabPageConnections.TabIndex = 5
        Me.TabPageConnections.Text = "Connections"
        Me.TabPageConnections.UseVisualStyleBackColor = True
        'GroupBox6
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.Label21)
        Me.GroupBox6.Controls.Add(Me.Label20)
        Me.GroupBox6.Controls.Add(Me.NumericUpDownReconnectionAttemptSeconds)
        Me.GroupBox6.Controls.Add(Me.NumericUpDownRedialPause)
        Me.GroupBox6.Controls.Add(Me.NumericUpDownReconnectionAttempts)
        Me.GroupBox6.Controls.Add(Me.NumericUpDownRedialTimes)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 82)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(466, 126)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Automatic Redial / Automatic Reconnection"
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(334, 99)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(131, 13)
        Me.Label21.TabIndex = 9
        Me.Label21.Text = "(0 = reconnect indefinitely)"
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(297, 47)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(108, 13)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "(0 = redial indefinitely)"
        'NumericUpDownReconnectionAttemptSeconds
        Me.NumericUpDownReconnectionAttemptSeconds.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "ReconnectionPauseInSeconds", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDownReconnectionAttemptSeconds.Location = New System.Drawing.Point(303, 73)
        Me.NumericUpDownReconnectionAttemptSeconds.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.NumericUpDownReconnectionAttemptSeconds.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownReconnectionAttemptSeconds.Name = "NumericUpDownReconnectionAttemptSeconds"
        Me.NumericUpDownReconnectionAttemptSeconds.Size = New System.Drawing.Size(51, 20)
        Me.NumericUpDownReconnectionAttemptSeconds.TabIndex = 6
        Me.NumericUpDownReconnectionAttemptSeconds.Value = My.MySettings.Default.ReconnectionPauseInSeconds
        'NumericUpDownRedialPause
        Me.NumericUpDownRedialPause.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "RedialPauseInSeconds", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDownRedialPause.Location = New System.Drawing.Point(268, 19)
        Me.NumericUpDownRedialPause.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.NumericUpDownRedialPause.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownRedialPause.Name = "NumericUpDownRedialPause"
        Me.NumericUpDownRedialPause.Size = New System.Drawing.Size(51, 20)
        Me.NumericUpDownRedialPause.TabIndex = 1
        Me.NumericUpDownRedialPause.Value = My.MySettings.Default.RedialPauseInSeconds
        'NumericUpDownReconnectionAttempts
        Me.NumericUpDownReconnectionAttempts.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "ReconnectionRetryMax", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDownReconnectionAttempts.Location = New System.Drawing.Point(277, 97)
        Me.NumericUpDownReconnectionAttempts.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.NumericUpDownReconnectionAttempts.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.NumericUpDownReconnectionAttempts.Name = "NumericUpDownReconnectionAttempts"
        Me.NumericUpDownReconnectionAttempts.Size = New System.Drawing.Size(51, 20)
        Me.NumericUpDownReconnectionAttempts.TabIndex = 8
        Me.NumericUpDownReconnectionAttempts.Value = My.MySettings.Default.ReconnectionRetryMax
        'NumericUpDownRedialTimes
        Me.NumericUpDownRedialTimes.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "RedialRetryMax", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDownRedialTimes.Location = New System.Drawing.Point(240, 45)
        Me.NumericUpDownRedialTimes.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.NumericUpDownRedialTimes.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.NumericUpDownRedialTimes.Name = "NumericUpDownRedialTimes"
        Me.NumericUpDownRedialTimes.Size = New System.Drawing.Size(51, 20)
        Me.NumericUpDownRedialTimes.TabIndex = 3
        Me.NumericUpDownRedialTimes.Value = My.MySettings.Default.RedialRetryMax
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 73)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(297, 13)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Seconds to wait between ""automatic reconnection"" attempts:"
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 99)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(271, 13)
        Me.Label18.TabIndex = 7
        Me.Label18.Text = "Maximum number of ""automatic reconnection"" attempts:"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(260, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Seconds to wait between ""automatic redial"" attempts:"
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(234, 13)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Maximum number of ""automatic redial"" attempts:"
        'GroupBox5
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.LabelMRUServers)
        Me.GroupBox5.Controls.Add(Me.NumericUpDownMRUServers)
        Me.GroupBox5.Controls.Add(Me.CheckBoxRemoveFromMRUOnFailure)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(466, 70)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Most Recently Used (MRU) Computer Name List"
        'LabelMRUServers
        Me.LabelMRUServers.AutoSize = True
        Me.LabelMRUServers.Location = New System.Drawing.Point(3, 44)
        Me.LabelMRUServers.Name = "LabelMRUServers"
        Me.LabelMRUServers.Size = New System.Drawing.Size(178, 13)
        Me.LabelMRUServers.TabIndex = 1
        Me.LabelMRUServers.Text = "Number of computer names to store:"
        'NumericUpDownMRUServers
        Me.NumericUpDownMRUServers.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "MRULength", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDownMRUServers.Location = New System.Drawing.Point(187, 42)
        Me.NumericUpDownMRUServers.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDownMRUServers.Name = "NumericUpDownMRUServers"
        Me.NumericUpDownMRUServers.Size = New System.Drawing.Size(51, 20)
        Me.NumericUpDownMRUServers.TabIndex = 2
        Me.NumericUpDownMRUServers.Value = My.MySettings.Default.MRULength
        'CheckBoxRemoveFromMRUOnFailure
        Me.CheckBoxRemoveFromMRUOnFailure.AutoSize = True
        Me.CheckBoxRemoveFromMRUOnFailure.Checked = My.MySettings.Default.RemoveServerFromMRUOnFailure
        Me.CheckBoxRemoveFromMRUOnFailure.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxRemoveFromMRUOnFailure.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "RemoveServerFromMRUOnFailure", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxRemoveFromMRUOnFailure.Location = New System.Drawing.Point(6, 19)
        Me.CheckBoxRemoveFromMRUOnFailure.Name = "CheckBoxRemoveFromMRUOnFailure"
        Me.CheckBoxRemoveFromMRUOnFailure.Size = New System.Drawing.Size(281, 17)
        Me.CheckBoxRemoveFromMRUOnFailure.TabIndex = 0
        Me.CheckBoxRemoveFromMRUOnFailure.Text = "Remove computer from MRU list on connection failure"
        Me.CheckBoxRemoveFromMRUOnFailure.UseVisualStyleBackColor = True
        'CheckBoxStealFocus
        Me.CheckBoxStealFocus.AutoSize = True
        Me.CheckBoxStealFocus.Checked = My.MySettings.Default.StealFocusAfterSuccessfullyConnecting
        Me.CheckBoxStealFocus.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "StealFocusAfterSuccessfullyConnecting", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxStealFocus.Location = New System.Drawing.Point(6, 214)
        Me.CheckBoxStealFocus.Name = "CheckBoxStealFocus"
        Me.CheckBoxStealFocus.Size = New System.Drawing.Size(472, 17)
        Me.CheckBoxStealFocus.TabIndex = 2
        Me.CheckBoxStealFocus.Text = "After successfully connecting, tab will automatically steal input focus and set i" & _
            "tself as active tab"
        Me.CheckBoxStealFocus.UseVisualStyleBackColor = True
        'TabPageFavorites
        Me.TabPageFavorites.Controls.Add(Me.GroupBoxFavoriteLinkBehavior)
        Me.TabPageFavorites.Controls.Add(Me.LabelHint)
        Me.TabPageFavorites.Controls.Add(Me.LinkLabelHelpFavoriteFolder)
        Me.TabPageFavorites.Controls.Add(Me.CheckBoxSavePasswords)
        Me.TabPageFavorites.Controls.Add(Me.LabelFavorite)
        Me.TabPageFavorites.Controls.Add(Me.LabelFolder)
        Me.TabPageFavorites.Controls.Add(Me.ButtonClearFavoriteEntry)
        Me.TabPageFavorites.Controls.Add(Me.ButtonSelectFavorite)
        Me.TabPageFavorites.Controls.Add(Me.ButtonSelectFavoriteFolder)
        Me.TabPageFavorites.Controls.Add(Me.CheckBoxFavoritesAutoConnect)
        Me.TabPageFavorites.Controls.Add(Me.CheckBoxAppStartAutomaticallyConnect)
        Me.TabPageFavorites.Controls.Add(Me.CheckBoxFavoriteOnStartup)
        Me.TabPageFavorites.Controls.Add(Me.TextBoxStartupFolder)
        Me.TabPageFavorites.Controls.Add(Me.TextBoxStartupFavorite)
        Me.TabPageFavorites.Location = New System.Drawing.Point(4, 22)
        Me.TabPageFavorites.Name = "TabPageFavorites"
        Me.TabPageFavorites.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageFavorites.Size = New System.Drawing.Size(480, 323)
        Me.TabPageFavorites.TabIndex = 2
        Me.TabPageFavorites.Text = "Favorites"
        Me.TabPageFavorites.UseVisualStyleBackColor = True
        'GroupBoxFavoriteLinkBehavior
        Me.GroupBoxFavoriteLinkBehavior.Controls.Add(Me.RadioButtonAlwaysOpenNewTab)
        Me.GroupBoxFavoriteLinkBehavior.Controls.Add(Me.RadioButtonOpenNeverConnected)
        Me.GroupBoxFavoriteLinkBehavior.Controls.Add(Me.RadioButtonAlwaysOpenCurrentTab)
        Me.GroupBoxFavoriteLinkBehavior.Controls.Add(Me.RadioButtonOpenNotConnected)
        Me.GroupBoxFavoriteLinkBehavior.Location = New System.Drawing.Point(6, 165)
        Me.GroupBoxFavoriteLinkBehavior.Name = "GroupBoxFavoriteLinkBehavior"
        Me.GroupBoxFavoriteLinkBehavior.Size = New System.Drawing.Size(466, 106)
        Me.GroupBoxFavoriteLinkBehavior.TabIndex = 18
        Me.GroupBoxFavoriteLinkBehavior.TabStop = False
        Me.GroupBoxFavoriteLinkBehavior.Text = "Favorites Link Opening Behavior"
        'RadioButtonAlwaysOpenNewTab
        Me.RadioButtonAlwaysOpenNewTab.AutoSize = True
        Me.RadioButtonAlwaysOpenNewTab.Location = New System.Drawing.Point(6, 19)
        Me.RadioButtonAlwaysOpenNewTab.Name = "RadioButtonAlwaysOpenNewTab"
        Me.RadioButtonAlwaysOpenNewTab.Size = New System.Drawing.Size(290, 17)
        Me.RadioButtonAlwaysOpenNewTab.TabIndex = 0
        Me.RadioButtonAlwaysOpenNewTab.TabStop = True
        Me.RadioButtonAlwaysOpenNewTab.Text = "Always open favorite in a new tab in the active tab pane"
        Me.RadioButtonAlwaysOpenNewTab.UseVisualStyleBackColor = True
        'RadioButtonOpenNeverConnected
        Me.RadioButtonOpenNeverConnected.AutoSize = True
        Me.RadioButtonOpenNeverConnected.Location = New System.Drawing.Point(6, 82)
        Me.RadioButtonOpenNeverConnected.Name = "RadioButtonOpenNeverConnected"
        Me.RadioButtonOpenNeverConnected.Size = New System.Drawing.Size(449, 17)
        Me.RadioButtonOpenNeverConnected.TabIndex = 3
        Me.RadioButtonOpenNeverConnected.TabStop = True
        Me.RadioButtonOpenNeverConnected.Text = "Open favorite in the active tab only if the active tab has never connected to any" & _
            " computer"
        Me.RadioButtonOpenNeverConnected.UseVisualStyleBackColor = True
        'RadioButtonAlwaysOpenCurrentTab
        Me.RadioButtonAlwaysOpenCurrentTab.AutoSize = True
        Me.RadioButtonAlwaysOpenCurrentTab.Location = New System.Drawing.Point(6, 40)
        Me.RadioButtonAlwaysOpenCurrentTab.Name = "RadioButtonAlwaysOpenCurrentTab"
        Me.RadioButtonAlwaysOpenCurrentTab.Size = New System.Drawing.Size(395, 17)
        Me.RadioButtonAlwaysOpenCurrentTab.TabIndex = 1
        Me.RadioButtonAlwaysOpenCurrentTab.TabStop = True
        Me.RadioButtonAlwaysOpenCurrentTab.Text = "Always open favorite in the current active tab (disconnect any existing session)"
        Me.RadioButtonAlwaysOpenCurrentTab.UseVisualStyleBackColor = True
        'RadioButtonOpenNotConnected
        Me.RadioButtonOpenNotConnected.AutoSize = True
        Me.RadioButtonOpenNotConnected.Location = New System.Drawing.Point(6, 61)
        Me.RadioButtonOpenNotConnected.Name = "RadioButtonOpenNotConnected"
        Me.RadioButtonOpenNotConnected.Size = New System.Drawing.Size(451, 17)
        Me.RadioButtonOpenNotConnected.TabIndex = 2
        Me.RadioButtonOpenNotConnected.TabStop = True
        Me.RadioButtonOpenNotConnected.Text = "Open favorite in a new tab only if the active tab is connected, otherwise use the" & _
            " active tab"
        Me.RadioButtonOpenNotConnected.UseVisualStyleBackColor = True
        'LabelHint
        Me.LabelHint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelHint.AutoSize = True
        Me.LabelHint.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHint.Location = New System.Drawing.Point(249, 82)
        Me.LabelHint.Name = "LabelHint"
        Me.LabelHint.Size = New System.Drawing.Size(223, 13)
        Me.LabelHint.TabIndex = 10
        Me.LabelHint.Text = "(Leave ""Favorite"" blank to open entire folder.)"
        'LinkLabelHelpFavoriteFolder
        Me.LinkLabelHelpFavoriteFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelHelpFavoriteFolder.Location = New System.Drawing.Point(413, 7)
        Me.LinkLabelHelpFavoriteFolder.Name = "LinkLabelHelpFavoriteFolder"
        Me.LinkLabelHelpFavoriteFolder.Size = New System.Drawing.Size(59, 17)
        Me.LinkLabelHelpFavoriteFolder.TabIndex = 1
        Me.LinkLabelHelpFavoriteFolder.TabStop = True
        Me.LinkLabelHelpFavoriteFolder.Text = "Help"
        Me.LinkLabelHelpFavoriteFolder.TextAlign = System.Drawing.ContentAlignment.TopRight
        'CheckBoxSavePasswords
        Me.CheckBoxSavePasswords.AutoSize = True
        Me.CheckBoxSavePasswords.Enabled = False
        Me.CheckBoxSavePasswords.Location = New System.Drawing.Point(6, 135)
        Me.CheckBoxSavePasswords.Name = "CheckBoxSavePasswords"
        Me.CheckBoxSavePasswords.Size = New System.Drawing.Size(163, 17)
        Me.CheckBoxSavePasswords.TabIndex = 12
        Me.CheckBoxSavePasswords.Text = "Allow passwords to be saved"
        Me.CheckBoxSavePasswords.UseVisualStyleBackColor = True
        'LabelFavorite
        Me.LabelFavorite.AutoSize = True
        Me.LabelFavorite.Location = New System.Drawing.Point(21, 58)
        Me.LabelFavorite.Name = "LabelFavorite"
        Me.LabelFavorite.Size = New System.Drawing.Size(48, 13)
        Me.LabelFavorite.TabIndex = 5
        Me.LabelFavorite.Text = "Favorite:"
        'LabelFolder
        Me.LabelFolder.AutoSize = True
        Me.LabelFolder.Location = New System.Drawing.Point(21, 32)
        Me.LabelFolder.Name = "LabelFolder"
        Me.LabelFolder.Size = New System.Drawing.Size(39, 13)
        Me.LabelFolder.TabIndex = 2
        Me.LabelFolder.Text = "Folder:"
        'ButtonClearFavoriteEntry
        Me.ButtonClearFavoriteEntry.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClearFavoriteEntry.Enabled = False
        Me.ButtonClearFavoriteEntry.Location = New System.Drawing.Point(425, 53)
        Me.ButtonClearFavoriteEntry.Name = "ButtonClearFavoriteEntry"
        Me.ButtonClearFavoriteEntry.Size = New System.Drawing.Size(47, 23)
        Me.ButtonClearFavoriteEntry.TabIndex = 8
        Me.ButtonClearFavoriteEntry.Text = "Clear"
        Me.ButtonClearFavoriteEntry.UseVisualStyleBackColor = True
        'ButtonSelectFavorite
        Me.ButtonSelectFavorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelectFavorite.Enabled = False
        Me.ButtonSelectFavorite.Location = New System.Drawing.Point(394, 53)
        Me.ButtonSelectFavorite.Name = "ButtonSelectFavorite"
        Me.ButtonSelectFavorite.Size = New System.Drawing.Size(25, 23)
        Me.ButtonSelectFavorite.TabIndex = 7
        Me.ButtonSelectFavorite.Text = "..."
        Me.ButtonSelectFavorite.UseVisualStyleBackColor = True
        'ButtonSelectFavoriteFolder
        Me.ButtonSelectFavoriteFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSelectFavoriteFolder.Enabled = False
        Me.ButtonSelectFavoriteFolder.Location = New System.Drawing.Point(447, 27)
        Me.ButtonSelectFavoriteFolder.Name = "ButtonSelectFavoriteFolder"
        Me.ButtonSelectFavoriteFolder.Size = New System.Drawing.Size(25, 23)
        Me.ButtonSelectFavoriteFolder.TabIndex = 4
        Me.ButtonSelectFavoriteFolder.Text = "..."
        Me.ButtonSelectFavoriteFolder.UseVisualStyleBackColor = True
        'CheckBoxFavoritesAutoConnect
        Me.CheckBoxFavoritesAutoConnect.AutoSize = True
        Me.CheckBoxFavoritesAutoConnect.Checked = My.MySettings.Default.Favorites_AutoConnect
        Me.CheckBoxFavoritesAutoConnect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxFavoritesAutoConnect.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "Favorites_AutoConnect", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxFavoritesAutoConnect.Location = New System.Drawing.Point(6, 112)
        Me.CheckBoxFavoritesAutoConnect.Name = "CheckBoxFavoritesAutoConnect"
        Me.CheckBoxFavoritesAutoConnect.Size = New System.Drawing.Size(266, 17)
        Me.CheckBoxFavoritesAutoConnect.TabIndex = 11
        Me.CheckBoxFavoritesAutoConnect.Text = "Automatically connect to favorite when it is opened"
        Me.CheckBoxFavoritesAutoConnect.UseVisualStyleBackColor = True
        'CheckBoxAppStartAutomaticallyConnect
        Me.CheckBoxAppStartAutomaticallyConnect.AutoSize = True
        Me.CheckBoxAppStartAutomaticallyConnect.Checked = My.MySettings.Default.Favorites_AppStartAutoConnect
        Me.CheckBoxAppStartAutomaticallyConnect.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAppStartAutomaticallyConnect.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "Favorites_AppStartAutoConnect", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxAppStartAutomaticallyConnect.Location = New System.Drawing.Point(24, 81)
        Me.CheckBoxAppStartAutomaticallyConnect.Name = "CheckBoxAppStartAutomaticallyConnect"
        Me.CheckBoxAppStartAutomaticallyConnect.Size = New System.Drawing.Size(130, 17)
        Me.CheckBoxAppStartAutomaticallyConnect.TabIndex = 9
        Me.CheckBoxAppStartAutomaticallyConnect.Text = "Automatically connect"
        Me.CheckBoxAppStartAutomaticallyConnect.UseVisualStyleBackColor = True
        'CheckBoxFavoriteOnStartup
        Me.CheckBoxFavoriteOnStartup.AutoSize = True
        Me.CheckBoxFavoriteOnStartup.Checked = My.MySettings.Default.Favorites_AppStartEnabled
        Me.CheckBoxFavoriteOnStartup.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "Favorites_AppStartEnabled", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxFavoriteOnStartup.Location = New System.Drawing.Point(6, 6)
        Me.CheckBoxFavoriteOnStartup.Name = "CheckBoxFavoriteOnStartup"
        Me.CheckBoxFavoriteOnStartup.Size = New System.Drawing.Size(296, 17)
        Me.CheckBoxFavoriteOnStartup.TabIndex = 0
        Me.CheckBoxFavoriteOnStartup.Text = "Open the following Favorite or Favorite Folder on start-up:"
        Me.CheckBoxFavoriteOnStartup.UseVisualStyleBackColor = True
        'TextBoxStartupFolder
        Me.TextBoxStartupFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxStartupFolder.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxStartupFolder.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "Favorites_AppStartFolder", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxStartupFolder.Enabled = False
        Me.TextBoxStartupFolder.Location = New System.Drawing.Point(75, 29)
        Me.TextBoxStartupFolder.Name = "TextBoxStartupFolder"
        Me.TextBoxStartupFolder.ReadOnly = True
        Me.TextBoxStartupFolder.Size = New System.Drawing.Size(366, 20)
        Me.TextBoxStartupFolder.TabIndex = 3
        Me.TextBoxStartupFolder.Text = My.MySettings.Default.Favorites_AppStartFolder
        'TextBoxStartupFavorite
        Me.TextBoxStartupFavorite.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxStartupFavorite.BackColor = System.Drawing.SystemColors.Window
        Me.TextBoxStartupFavorite.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "Favorites_AppStartFavorite", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxStartupFavorite.Enabled = False
        Me.TextBoxStartupFavorite.Location = New System.Drawing.Point(75, 55)
        Me.TextBoxStartupFavorite.Name = "TextBoxStartupFavorite"
        Me.TextBoxStartupFavorite.ReadOnly = True
        Me.TextBoxStartupFavorite.Size = New System.Drawing.Size(313, 20)
        Me.TextBoxStartupFavorite.TabIndex = 6
        Me.TextBoxStartupFavorite.Text = My.MySettings.Default.Favorites_AppStartFavorite
        'TabPageTabs
        Me.TabPageTabs.Controls.Add(Me.GroupBox7)
        Me.TabPageTabs.Controls.Add(Me.Label7)
        Me.TabPageTabs.Controls.Add(Me.GroupBoxTabTitle)
        Me.TabPageTabs.Controls.Add(Me.RadioButtonLeft)
        Me.TabPageTabs.Controls.Add(Me.Label2)
        Me.TabPageTabs.Controls.Add(Me.Label1)
        Me.TabPageTabs.Controls.Add(Me.Label16)
        Me.TabPageTabs.Controls.Add(Me.Label19)
        Me.TabPageTabs.Controls.Add(Me.NumericUpDownDetachedHeight)
        Me.TabPageTabs.Controls.Add(Me.CheckBoxAutomaticallyCloseTabOnDisconnect)
        Me.TabPageTabs.Controls.Add(Me.CheckBoxMiddleClickClose)
        Me.TabPageTabs.Controls.Add(Me.NumericUpDownDetachedWidth)
        Me.TabPageTabs.Controls.Add(Me.RadioButtonRight)
        Me.TabPageTabs.Location = New System.Drawing.Point(4, 22)
        Me.TabPageTabs.Name = "TabPageTabs"
        Me.TabPageTabs.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTabs.Size = New System.Drawing.Size(480, 323)
        Me.TabPageTabs.TabIndex = 1
        Me.TabPageTabs.Text = "Tabs"
        Me.TabPageTabs.UseVisualStyleBackColor = True
        'GroupBox7
        Me.GroupBox7.Controls.Add(Me.RadioButtonLeftCornerButton)
        Me.GroupBox7.Controls.Add(Me.RadioButtonNewTabTab)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 159)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(466, 64)
        Me.GroupBox7.TabIndex = 1
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "User Interface Preference for Creating New Tabs"
        'RadioButtonLeftCornerButton
        Me.RadioButtonLeftCornerButton.AutoSize = True
        Me.RadioButtonLeftCornerButton.Checked = My.MySettings.Default.UseLeftNewTabButton
        Me.RadioButtonLeftCornerButton.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "UseLeftNewTabButton", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.RadioButtonLeftCornerButton.Location = New System.Drawing.Point(6, 17)
        Me.RadioButtonLeftCornerButton.Name = "RadioButtonLeftCornerButton"
        Me.RadioButtonLeftCornerButton.Size = New System.Drawing.Size(251, 17)
        Me.RadioButtonLeftCornerButton.TabIndex = 0
        Me.RadioButtonLeftCornerButton.TabStop = True
        Me.RadioButtonLeftCornerButton.Text = "Button in the upper-left corner of every tab pane"
        Me.RadioButtonLeftCornerButton.UseVisualStyleBackColor = True
        'RadioButtonNewTabTab
        Me.RadioButtonNewTabTab.AutoSize = True
        Me.RadioButtonNewTabTab.Location = New System.Drawing.Point(6, 39)
        Me.RadioButtonNewTabTab.Name = "RadioButtonNewTabTab"
        Me.RadioButtonNewTabTab.Size = New System.Drawing.Size(357, 17)
        Me.RadioButtonNewTabTab.TabIndex = 1
        Me.RadioButtonNewTabTab.Text = "Empty tab on the right side of the tab list for every tab pane (like in IE7)"
        Me.RadioButtonNewTabTab.UseVisualStyleBackColor = True
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(382, 278)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(12, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "x"
        'GroupBoxTabTitle
        Me.GroupBoxTabTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxTabTitle.Controls.Add(Me.ButtonResetToDefault)
        Me.GroupBoxTabTitle.Controls.Add(Me.ButtonResetToClassic)
        Me.GroupBoxTabTitle.Controls.Add(Me.NumericUpDownLimitTitleLength)
        Me.GroupBoxTabTitle.Controls.Add(Me.CheckBoxLimitTitleLength)
        Me.GroupBoxTabTitle.Controls.Add(Me.Label6)
        Me.GroupBoxTabTitle.Controls.Add(Me.Label5)
        Me.GroupBoxTabTitle.Controls.Add(Me.Label4)
        Me.GroupBoxTabTitle.Controls.Add(Me.Label3)
        Me.GroupBoxTabTitle.Controls.Add(Me.LabelNewConnection)
        Me.GroupBoxTabTitle.Controls.Add(Me.TextBoxDisconnected)
        Me.GroupBoxTabTitle.Controls.Add(Me.TextBoxConnected)
        Me.GroupBoxTabTitle.Controls.Add(Me.TextBoxConnecting)
        Me.GroupBoxTabTitle.Controls.Add(Me.TextBoxNewConnection)
        Me.GroupBoxTabTitle.Controls.Add(Me.Label8)
        Me.GroupBoxTabTitle.Location = New System.Drawing.Point(6, 6)
        Me.GroupBoxTabTitle.Name = "GroupBoxTabTitle"
        Me.GroupBoxTabTitle.Size = New System.Drawing.Size(466, 147)
        Me.GroupBoxTabTitle.TabIndex = 0
        Me.GroupBoxTabTitle.TabStop = False
        Me.GroupBoxTabTitle.Text = "Tab/Window Title Properties"
        'ButtonResetToDefault
        Me.ButtonResetToDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonResetToDefault.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.ButtonResetToDefault.Location = New System.Drawing.Point(342, 93)
        Me.ButtonResetToDefault.Name = "ButtonResetToDefault"
        Me.ButtonResetToDefault.Size = New System.Drawing.Size(118, 21)
        Me.ButtonResetToDefault.TabIndex = 12
        Me.ButtonResetToDefault.Text = "Reset to Default"
        Me.ButtonResetToDefault.UseVisualStyleBackColor = True
        'ButtonResetToClassic
        Me.ButtonResetToClassic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonResetToClassic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        Me.ButtonResetToClassic.Location = New System.Drawing.Point(342, 118)
        Me.ButtonResetToClassic.Name = "ButtonResetToClassic"
        Me.ButtonResetToClassic.Size = New System.Drawing.Size(118, 21)
        Me.ButtonResetToClassic.TabIndex = 13
        Me.ButtonResetToClassic.Text = "Reset to ""Classic"""
        Me.ButtonResetToClassic.UseVisualStyleBackColor = True
        'NumericUpDownLimitTitleLength
        Me.NumericUpDownLimitTitleLength.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "TabTitleLength", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDownLimitTitleLength.Location = New System.Drawing.Point(86, 122)
        Me.NumericUpDownLimitTitleLength.Maximum = New Decimal(New Integer() {80, 0, 0, 0})
        Me.NumericUpDownLimitTitleLength.Minimum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.NumericUpDownLimitTitleLength.Name = "NumericUpDownLimitTitleLength"
        Me.NumericUpDownLimitTitleLength.Size = New System.Drawing.Size(49, 20)
        Me.NumericUpDownLimitTitleLength.TabIndex = 9
        Me.NumericUpDownLimitTitleLength.Value = My.MySettings.Default.TabTitleLength
        'CheckBoxLimitTitleLength
        Me.CheckBoxLimitTitleLength.AutoSize = True
        Me.CheckBoxLimitTitleLength.Checked = My.MySettings.Default.LimitLengthOfTabTitle
        Me.CheckBoxLimitTitleLength.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "LimitLengthOfTabTitle", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxLimitTitleLength.Location = New System.Drawing.Point(10, 123)
        Me.CheckBoxLimitTitleLength.Name = "CheckBoxLimitTitleLength"
        Me.CheckBoxLimitTitleLength.Size = New System.Drawing.Size(78, 17)
        Me.CheckBoxLimitTitleLength.TabIndex = 8
        Me.CheckBoxLimitTitleLength.Text = "Limit title to"
        Me.CheckBoxLimitTitleLength.UseVisualStyleBackColor = True
        'Label6
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(340, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(129, 87)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "%D = Display Name" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%R = Remote Computer" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%U = Username" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%T = Security" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%P = Port" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "%% = %"
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(76, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Disconnected:"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Connected:"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Connecting:"
        'LabelNewConnection
        Me.LabelNewConnection.AutoSize = True
        Me.LabelNewConnection.Location = New System.Drawing.Point(7, 20)
        Me.LabelNewConnection.Name = "LabelNewConnection"
        Me.LabelNewConnection.Size = New System.Drawing.Size(89, 13)
        Me.LabelNewConnection.TabIndex = 0
        Me.LabelNewConnection.Text = "New Connection:"
        'TextBoxDisconnected
        Me.TextBoxDisconnected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDisconnected.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "DisplayNameDisconnected", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxDisconnected.Location = New System.Drawing.Point(97, 95)
        Me.TextBoxDisconnected.Name = "TextBoxDisconnected"
        Me.TextBoxDisconnected.Size = New System.Drawing.Size(239, 20)
        Me.TextBoxDisconnected.TabIndex = 7
        Me.TextBoxDisconnected.Text = My.MySettings.Default.DisplayNameDisconnected
        'TextBoxConnected
        Me.TextBoxConnected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxConnected.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "DisplayNameConnected", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxConnected.Location = New System.Drawing.Point(97, 69)
        Me.TextBoxConnected.Name = "TextBoxConnected"
        Me.TextBoxConnected.Size = New System.Drawing.Size(239, 20)
        Me.TextBoxConnected.TabIndex = 5
        Me.TextBoxConnected.Text = My.MySettings.Default.DisplayNameConnected
        'TextBoxConnecting
        Me.TextBoxConnecting.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxConnecting.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "DisplayNameConnecting", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxConnecting.Location = New System.Drawing.Point(97, 43)
        Me.TextBoxConnecting.Name = "TextBoxConnecting"
        Me.TextBoxConnecting.Size = New System.Drawing.Size(239, 20)
        Me.TextBoxConnecting.TabIndex = 3
        Me.TextBoxConnecting.Text = My.MySettings.Default.DisplayNameConnecting
        'TextBoxNewConnection
        Me.TextBoxNewConnection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxNewConnection.DataBindings.Add(New System.Windows.Forms.Binding("Text", My.MySettings.Default, "DisplayNameNewConnection", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.TextBoxNewConnection.Location = New System.Drawing.Point(97, 17)
        Me.TextBoxNewConnection.Name = "TextBoxNewConnection"
        Me.TextBoxNewConnection.Size = New System.Drawing.Size(239, 20)
        Me.TextBoxNewConnection.TabIndex = 1
        Me.TextBoxNewConnection.Text = My.MySettings.Default.DisplayNameNewConnection
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(137, 124)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 13)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "characters"
        'RadioButtonLeft
        Me.RadioButtonLeft.AutoSize = True
        Me.RadioButtonLeft.Location = New System.Drawing.Point(137, 299)
        Me.RadioButtonLeft.Name = "RadioButtonLeft"
        Me.RadioButtonLeft.Size = New System.Drawing.Size(43, 17)
        Me.RadioButtonLeft.TabIndex = 9
        Me.RadioButtonLeft.Text = "Left"
        Me.RadioButtonLeft.UseVisualStyleBackColor = True
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 300)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "New tabs appear on the:"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 278)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(316, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Default Detached/Floating Tab or Tab Panel window dimensions:"
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(405, 296)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 12
        Me.Label16.Text = "height"
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(336, 296)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(32, 13)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "width"
        'NumericUpDownDetachedHeight
        Me.NumericUpDownDetachedHeight.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "DetachedTabDefaultHeight", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDownDetachedHeight.Location = New System.Drawing.Point(394, 276)
        Me.NumericUpDownDetachedHeight.Maximum = New Decimal(New Integer() {2048, 0, 0, 0})
        Me.NumericUpDownDetachedHeight.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumericUpDownDetachedHeight.Name = "NumericUpDownDetachedHeight"
        Me.NumericUpDownDetachedHeight.Size = New System.Drawing.Size(57, 20)
        Me.NumericUpDownDetachedHeight.TabIndex = 7
        Me.NumericUpDownDetachedHeight.Value = My.MySettings.Default.DetachedTabDefaultHeight
        'CheckBoxAutomaticallyCloseTabOnDisconnect
        Me.CheckBoxAutomaticallyCloseTabOnDisconnect.AutoSize = True
        Me.CheckBoxAutomaticallyCloseTabOnDisconnect.Checked = My.MySettings.Default.AutomaticallyCloseTabOnDisconnection
        Me.CheckBoxAutomaticallyCloseTabOnDisconnect.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "AutomaticallyCloseTabOnDisconnection", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxAutomaticallyCloseTabOnDisconnect.Location = New System.Drawing.Point(8, 254)
        Me.CheckBoxAutomaticallyCloseTabOnDisconnect.Name = "CheckBoxAutomaticallyCloseTabOnDisconnect"
        Me.CheckBoxAutomaticallyCloseTabOnDisconnect.Size = New System.Drawing.Size(388, 17)
        Me.CheckBoxAutomaticallyCloseTabOnDisconnect.TabIndex = 3
        Me.CheckBoxAutomaticallyCloseTabOnDisconnect.Text = "Automatically close the tab when the remote desktop becomes disconnected"
        Me.CheckBoxAutomaticallyCloseTabOnDisconnect.UseVisualStyleBackColor = True
        'CheckBoxMiddleClickClose
        Me.CheckBoxMiddleClickClose.AutoSize = True
        Me.CheckBoxMiddleClickClose.Checked = My.MySettings.Default.MiddleClickClosesTab
        Me.CheckBoxMiddleClickClose.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxMiddleClickClose.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "MiddleClickClosesTab", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxMiddleClickClose.Location = New System.Drawing.Point(8, 231)
        Me.CheckBoxMiddleClickClose.Name = "CheckBoxMiddleClickClose"
        Me.CheckBoxMiddleClickClose.Size = New System.Drawing.Size(316, 17)
        Me.CheckBoxMiddleClickClose.TabIndex = 2
        Me.CheckBoxMiddleClickClose.Text = "Close tabs by clicking the middle mouse button on the tab title"
        Me.CheckBoxMiddleClickClose.UseVisualStyleBackColor = True
        'NumericUpDownDetachedWidth
        Me.NumericUpDownDetachedWidth.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "DetachedTabDefaultWidth", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDownDetachedWidth.Location = New System.Drawing.Point(323, 276)
        Me.NumericUpDownDetachedWidth.Maximum = New Decimal(New Integer() {4096, 0, 0, 0})
        Me.NumericUpDownDetachedWidth.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumericUpDownDetachedWidth.Name = "NumericUpDownDetachedWidth"
        Me.NumericUpDownDetachedWidth.Size = New System.Drawing.Size(57, 20)
        Me.NumericUpDownDetachedWidth.TabIndex = 5
        Me.NumericUpDownDetachedWidth.Value = My.MySettings.Default.DetachedTabDefaultWidth
        'RadioButtonRight
        Me.RadioButtonRight.AutoSize = True
        Me.RadioButtonRight.Checked = My.MySettings.Default.NewTabsOnRight
        Me.RadioButtonRight.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "NewTabsOnRight", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.RadioButtonRight.Location = New System.Drawing.Point(186, 299)
        Me.RadioButtonRight.Name = "RadioButtonRight"
        Me.RadioButtonRight.Size = New System.Drawing.Size(50, 17)
        Me.RadioButtonRight.TabIndex = 10
        Me.RadioButtonRight.TabStop = True
        Me.RadioButtonRight.Text = "Right"
        Me.RadioButtonRight.UseVisualStyleBackColor = True
        'TabPageThumbnailSelector
        Me.TabPageThumbnailSelector.Controls.Add(Me.CheckBoxKeyboardFocus)
        Me.TabPageThumbnailSelector.Controls.Add(Me.CheckBoxTabSelectorAutoSelect)
        Me.TabPageThumbnailSelector.Controls.Add(Me.GroupBox2)
        Me.TabPageThumbnailSelector.Location = New System.Drawing.Point(4, 22)
        Me.TabPageThumbnailSelector.Name = "TabPageThumbnailSelector"
        Me.TabPageThumbnailSelector.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageThumbnailSelector.Size = New System.Drawing.Size(480, 323)
        Me.TabPageThumbnailSelector.TabIndex = 6
        Me.TabPageThumbnailSelector.Text = "Thumbnail Selector"
        Me.TabPageThumbnailSelector.UseVisualStyleBackColor = True
        'CheckBoxKeyboardFocus
        Me.CheckBoxKeyboardFocus.AutoSize = True
        Me.CheckBoxKeyboardFocus.Checked = My.MySettings.Default.TabSelector_AlwaysHighlightKeyboardFocus
        Me.CheckBoxKeyboardFocus.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "TabSelector_AlwaysHighlightKeyboardFocus", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxKeyboardFocus.Location = New System.Drawing.Point(6, 94)
        Me.CheckBoxKeyboardFocus.Name = "CheckBoxKeyboardFocus"
        Me.CheckBoxKeyboardFocus.Size = New System.Drawing.Size(455, 17)
        Me.CheckBoxKeyboardFocus.TabIndex = 2
        Me.CheckBoxKeyboardFocus.Text = "Always highlight the thumbnail with keyboard focus (even if you are not using the" & _
            " keyboard)"
        Me.CheckBoxKeyboardFocus.UseVisualStyleBackColor = True
        'CheckBoxTabSelectorAutoSelect
        Me.CheckBoxTabSelectorAutoSelect.AutoSize = True
        Me.CheckBoxTabSelectorAutoSelect.Checked = My.MySettings.Default.TabSelector_AutoSelectActiveTab
        Me.CheckBoxTabSelectorAutoSelect.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "TabSelector_AutoSelectActiveTab", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxTabSelectorAutoSelect.Location = New System.Drawing.Point(6, 71)
        Me.CheckBoxTabSelectorAutoSelect.Name = "CheckBoxTabSelectorAutoSelect"
        Me.CheckBoxTabSelectorAutoSelect.Size = New System.Drawing.Size(461, 17)
        Me.CheckBoxTabSelectorAutoSelect.TabIndex = 1
        Me.CheckBoxTabSelectorAutoSelect.Text = "Automatically scroll to and focus the active tab after entering Connection Thumbn" & _
            "ail Selector"
        Me.CheckBoxTabSelectorAutoSelect.UseVisualStyleBackColor = True
        'GroupBox2
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.NumericUpDownThumbnailWidth)
        Me.GroupBox2.Controls.Add(Me.NumericUpDownThumbnailHeight)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(466, 59)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Thumbnails"
        'NumericUpDownThumbnailWidth
        Me.NumericUpDownThumbnailWidth.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "TabSelector_ThumbnailWidth", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDownThumbnailWidth.Location = New System.Drawing.Point(204, 17)
        Me.NumericUpDownThumbnailWidth.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.NumericUpDownThumbnailWidth.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDownThumbnailWidth.Name = "NumericUpDownThumbnailWidth"
        Me.NumericUpDownThumbnailWidth.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDownThumbnailWidth.TabIndex = 1
        Me.NumericUpDownThumbnailWidth.Value = My.MySettings.Default.TabSelector_ThumbnailWidth
        'NumericUpDownThumbnailHeight
        Me.NumericUpDownThumbnailHeight.DataBindings.Add(New System.Windows.Forms.Binding("Value", My.MySettings.Default, "TabSelector_ThumbnailHeight", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.NumericUpDownThumbnailHeight.Location = New System.Drawing.Point(298, 17)
        Me.NumericUpDownThumbnailHeight.Maximum = New Decimal(New Integer() {600, 0, 0, 0})
        Me.NumericUpDownThumbnailHeight.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDownThumbnailHeight.Name = "NumericUpDownThumbnailHeight"
        Me.NumericUpDownThumbnailHeight.Size = New System.Drawing.Size(70, 20)
        Me.NumericUpDownThumbnailHeight.TabIndex = 3
        Me.NumericUpDownThumbnailHeight.Value = My.MySettings.Default.TabSelector_ThumbnailHeight
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(282, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(12, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "x"
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 19)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(195, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Maximum size of screenshot thumbnails:"
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(315, 37)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(36, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "height"
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(223, 37)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "width"
        'TabPageSysKeys
        Me.TabPageSysKeys.Controls.Add(Me.LabelHookWarning)
        Me.TabPageSysKeys.Controls.Add(Me.LinkLabelShowSysKeys)
        Me.TabPageSysKeys.Controls.Add(Me.Label9)
        Me.TabPageSysKeys.Controls.Add(Me.ComboBoxSysKeyFirstKeyStroke)
        Me.TabPageSysKeys.Controls.Add(Me.LabelFirstKeyStroke)
        Me.TabPageSysKeys.Controls.Add(Me.CheckBoxShowNotificationSysKey)
        Me.TabPageSysKeys.Controls.Add(Me.CheckBoxUseSysKeyShortcuts)
        Me.TabPageSysKeys.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSysKeys.Name = "TabPageSysKeys"
        Me.TabPageSysKeys.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSysKeys.Size = New System.Drawing.Size(480, 323)
        Me.TabPageSysKeys.TabIndex = 4
        Me.TabPageSysKeys.Text = "SysKey Shortcuts"
        Me.TabPageSysKeys.UseVisualStyleBackColor = True
        'LabelHookWarning
        Me.LabelHookWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelHookWarning.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelHookWarning.Location = New System.Drawing.Point(3, 267)
        Me.LabelHookWarning.Name = "LabelHookWarning"
        Me.LabelHookWarning.Size = New System.Drawing.Size(473, 51)
        Me.LabelHookWarning.TabIndex = 6
        Me.LabelHookWarning.Text = "The low-level keyboard hook must be enabled for System Key Shortcuts to work. Nav" & _
            "igate to the General tab to enable this feature (requires a restart of RD Tabs)."
        Me.LabelHookWarning.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        'LinkLabelShowSysKeys
        Me.LinkLabelShowSysKeys.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelShowSysKeys.Location = New System.Drawing.Point(8, 104)
        Me.LinkLabelShowSysKeys.Name = "LinkLabelShowSysKeys"
        Me.LinkLabelShowSysKeys.Size = New System.Drawing.Size(465, 19)
        Me.LinkLabelShowSysKeys.TabIndex = 4
        Me.LinkLabelShowSysKeys.TabStop = True
        Me.LinkLabelShowSysKeys.Text = "Show all ""System Key Shortcuts"""
        Me.LinkLabelShowSysKeys.TextAlign = System.Drawing.ContentAlignment.TopCenter
        'Label9
        Me.Label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Location = New System.Drawing.Point(3, 130)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(473, 88)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = resources.GetString("Label9.Text")
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        'ComboBoxSysKeyFirstKeyStroke
        Me.ComboBoxSysKeyFirstKeyStroke.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSysKeyFirstKeyStroke.FormattingEnabled = True
        Me.ComboBoxSysKeyFirstKeyStroke.Location = New System.Drawing.Point(324, 50)
        Me.ComboBoxSysKeyFirstKeyStroke.Name = "ComboBoxSysKeyFirstKeyStroke"
        Me.ComboBoxSysKeyFirstKeyStroke.Size = New System.Drawing.Size(150, 21)
        Me.ComboBoxSysKeyFirstKeyStroke.TabIndex = 3
        'LabelFirstKeyStroke
        Me.LabelFirstKeyStroke.AutoSize = True
        Me.LabelFirstKeyStroke.Location = New System.Drawing.Point(3, 53)
        Me.LabelFirstKeyStroke.Name = "LabelFirstKeyStroke"
        Me.LabelFirstKeyStroke.Size = New System.Drawing.Size(319, 13)
        Me.LabelFirstKeyStroke.TabIndex = 2
        Me.LabelFirstKeyStroke.Text = "First key stroke (modifier key) to activate a ""System Key Shortcut:"""
        'CheckBoxShowNotificationSysKey
        Me.CheckBoxShowNotificationSysKey.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxShowNotificationSysKey.AutoSize = True
        Me.CheckBoxShowNotificationSysKey.Checked = My.MySettings.Default.SysKey_ShowNotification
        Me.CheckBoxShowNotificationSysKey.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxShowNotificationSysKey.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "SysKey_ShowNotification", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxShowNotificationSysKey.Location = New System.Drawing.Point(6, 29)
        Me.CheckBoxShowNotificationSysKey.Name = "CheckBoxShowNotificationSysKey"
        Me.CheckBoxShowNotificationSysKey.Size = New System.Drawing.Size(347, 17)
        Me.CheckBoxShowNotificationSysKey.TabIndex = 1
        Me.CheckBoxShowNotificationSysKey.Text = "Show notification when ""System Key Shortcut"" sequence is pressed"
        Me.CheckBoxShowNotificationSysKey.UseVisualStyleBackColor = True
        'CheckBoxUseSysKeyShortcuts
        Me.CheckBoxUseSysKeyShortcuts.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxUseSysKeyShortcuts.AutoSize = True
        Me.CheckBoxUseSysKeyShortcuts.Checked = My.MySettings.Default.SysKey_UseSysKeys
        Me.CheckBoxUseSysKeyShortcuts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxUseSysKeyShortcuts.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "SysKey_UseSysKeys", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxUseSysKeyShortcuts.Location = New System.Drawing.Point(6, 6)
        Me.CheckBoxUseSysKeyShortcuts.Name = "CheckBoxUseSysKeyShortcuts"
        Me.CheckBoxUseSysKeyShortcuts.Size = New System.Drawing.Size(175, 17)
        Me.CheckBoxUseSysKeyShortcuts.TabIndex = 0
        Me.CheckBoxUseSysKeyShortcuts.Text = "Enable ""System Key Shortcuts"""
        Me.CheckBoxUseSysKeyShortcuts.UseVisualStyleBackColor = True
        'TabPageWarnings
        Me.TabPageWarnings.Controls.Add(Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane)
        Me.TabPageWarnings.Controls.Add(Me.CheckBoxPromptBeforeClosingAllTabsInATabPane)
        Me.TabPageWarnings.Controls.Add(Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes)
        Me.TabPageWarnings.Controls.Add(Me.CheckBoxWarningClosingTab)
        Me.TabPageWarnings.Controls.Add(Me.CheckBoxTSGSupport)
        Me.TabPageWarnings.Controls.Add(Me.CheckBoxWarningClosingApp)
        Me.TabPageWarnings.Location = New System.Drawing.Point(4, 22)
        Me.TabPageWarnings.Name = "TabPageWarnings"
        Me.TabPageWarnings.Size = New System.Drawing.Size(480, 323)
        Me.TabPageWarnings.TabIndex = 3
        Me.TabPageWarnings.Text = "Warnings"
        Me.TabPageWarnings.UseVisualStyleBackColor = True
        'CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane
        Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane.AutoSize = True
        Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane.Checked = My.MySettings.Default.WarnBeforeClosingAllTabsExceptActiveTabInATabPane
        Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "WarnBeforeClosingAllTabsExceptActiveTabInATabPane", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane.Location = New System.Drawing.Point(6, 75)
        Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane.Name = "CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane"
        Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane.Size = New System.Drawing.Size(338, 17)
        Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane.TabIndex = 3
        Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane.Text = "Prompt before closing all tabs, except the active tab, in a tab pane"
        Me.CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane.UseVisualStyleBackColor = True
        'CheckBoxPromptBeforeClosingAllTabsInATabPane
        Me.CheckBoxPromptBeforeClosingAllTabsInATabPane.AutoSize = True
        Me.CheckBoxPromptBeforeClosingAllTabsInATabPane.Checked = My.MySettings.Default.WarnBeforeClosingAllTabsInATabPane
        Me.CheckBoxPromptBeforeClosingAllTabsInATabPane.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPromptBeforeClosingAllTabsInATabPane.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "WarnBeforeClosingAllTabsInATabPane", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxPromptBeforeClosingAllTabsInATabPane.Location = New System.Drawing.Point(6, 52)
        Me.CheckBoxPromptBeforeClosingAllTabsInATabPane.Name = "CheckBoxPromptBeforeClosingAllTabsInATabPane"
        Me.CheckBoxPromptBeforeClosingAllTabsInATabPane.Size = New System.Drawing.Size(259, 17)
        Me.CheckBoxPromptBeforeClosingAllTabsInATabPane.TabIndex = 2
        Me.CheckBoxPromptBeforeClosingAllTabsInATabPane.Text = "Prompt before closing all tabs in a single tab pane"
        Me.CheckBoxPromptBeforeClosingAllTabsInATabPane.UseVisualStyleBackColor = True
        'CheckBoxPromptBeforeClosingAllTabsAndTabPanes
        Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes.AutoSize = True
        Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes.Checked = My.MySettings.Default.WarnBeforeClosingAllTabsEverywhere
        Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "WarnBeforeClosingAllTabsEverywhere", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes.Location = New System.Drawing.Point(6, 29)
        Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes.Name = "CheckBoxPromptBeforeClosingAllTabsAndTabPanes"
        Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes.Size = New System.Drawing.Size(248, 17)
        Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes.TabIndex = 1
        Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes.Text = "Prompt before closing all tabs and all tab panes"
        Me.CheckBoxPromptBeforeClosingAllTabsAndTabPanes.UseVisualStyleBackColor = True
        'CheckBoxWarningClosingTab
        Me.CheckBoxWarningClosingTab.AutoSize = True
        Me.CheckBoxWarningClosingTab.Checked = My.MySettings.Default.WarnClosingTab
        Me.CheckBoxWarningClosingTab.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxWarningClosingTab.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "WarnClosingTab", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxWarningClosingTab.Location = New System.Drawing.Point(6, 6)
        Me.CheckBoxWarningClosingTab.Name = "CheckBoxWarningClosingTab"
        Me.CheckBoxWarningClosingTab.Size = New System.Drawing.Size(328, 17)
        Me.CheckBoxWarningClosingTab.TabIndex = 0
        Me.CheckBoxWarningClosingTab.Text = "Prompt when closing a tab/window if the connection is still open"
        Me.CheckBoxWarningClosingTab.UseVisualStyleBackColor = True
        'CheckBoxTSGSupport
        Me.CheckBoxTSGSupport.AutoSize = True
        Me.CheckBoxTSGSupport.Checked = My.MySettings.Default.WarnTSGatewayDisabled
        Me.CheckBoxTSGSupport.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxTSGSupport.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "WarnTSGatewayDisabled", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxTSGSupport.Location = New System.Drawing.Point(6, 121)
        Me.CheckBoxTSGSupport.Name = "CheckBoxTSGSupport"
        Me.CheckBoxTSGSupport.Size = New System.Drawing.Size(310, 17)
        Me.CheckBoxTSGSupport.TabIndex = 5
        Me.CheckBoxTSGSupport.Text = "Prompt if Terminal Services Gateway support is not available"
        Me.CheckBoxTSGSupport.UseVisualStyleBackColor = True
        'CheckBoxWarningClosingApp
        Me.CheckBoxWarningClosingApp.AutoSize = True
        Me.CheckBoxWarningClosingApp.Checked = My.MySettings.Default.WarnClosingApplication
        Me.CheckBoxWarningClosingApp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxWarningClosingApp.DataBindings.Add(New System.Windows.Forms.Binding("Checked", My.MySettings.Default, "WarnClosingApplication", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.CheckBoxWarningClosingApp.Location = New System.Drawing.Point(6, 98)
        Me.CheckBoxWarningClosingApp.Name = "CheckBoxWarningClosingApp"
        Me.CheckBoxWarningClosingApp.Size = New System.Drawing.Size(304, 17)
        Me.CheckBoxWarningClosingApp.TabIndex = 4
        Me.CheckBoxWarningClosingApp.Text = "Prompt when closing RD Tabs if any connections are open"
        Me.CheckBoxWarningClosingApp.UseVisualStyleBackColor = True
        'PanelBottom
        Me.PanelBottom.Controls.Add(Me.ButtonExport)
        Me.PanelBottom.Controls.Add(Me.ButtonImport)
        Me.PanelBottom.Controls.Add(Me.ButtonOK)
        Me.PanelBottom.Controls.Add(Me.ButtonCancel)
        Me.PanelBottom.Controls.Add(Me.ButtonApply)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 351)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(490, 27)
        Me.PanelBottom.TabIndex = 1
        'ButtonExport
        Me.ButtonExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExport.Location = New System.Drawing.Point(82, 2)
        Me.ButtonExport.Name = "ButtonExport"
        Me.ButtonExport.Size = New System.Drawing.Size(73, 23)
        Me.ButtonExport.TabIndex = 1
        Me.ButtonExport.Text = "&Export..."
        Me.ButtonExport.UseVisualStyleBackColor = True
        'ButtonImport
        Me.ButtonImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonImport.Location = New System.Drawing.Point(3, 2)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(73, 23)
        Me.ButtonImport.TabIndex = 0
        Me.ButtonImport.Text = "&Import..."
        Me.ButtonImport.UseVisualStyleBackColor = True
        'ButtonOK
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(256, 2)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(73, 23)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "&OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        'ButtonCancel
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(335, 2)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(73, 23)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        'ButtonApply
        Me.ButtonApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonApply.Enabled = False
        Me.ButtonApply.Location = New System.Drawing.Point(414, 2)
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.Size = New System.Drawing.Size(73, 23)
        Me.ButtonApply.TabIndex = 4
        Me.ButtonApply.Text = "&Apply"
        Me.ButtonApply.UseVisualStyleBackColor = True
        'PanelTop
        Me.PanelTop.Controls.Add(Me.TabControlSettings)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Padding = New System.Windows.Forms.Padding(2, 2, 0, 0)
        Me.PanelTop.Size = New System.Drawing.Size(490, 351)
        Me.PanelTop.TabIndex = 0
        'Options
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(490, 378)
        Me.ControlBox = False
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.PanelBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Options"
        Me.Opacity = 0
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "RD Tabs Options"
        Me.TabControlSettings.ResumeLayout(False)
        Me.TabPageGeneral.ResumeLayout(False)
        Me.GroupBoxInputHooks.ResumeLayout(False)
        Me.GroupBoxInputHooks.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPageConnections.ResumeLayout(False)
        Me.TabPageConnections.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.NumericUpDownReconnectionAttemptSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownRedialPause, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownReconnectionAttempts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownRedialTimes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.NumericUpDownMRUServers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageFavorites.ResumeLayout(False)
        Me.TabPageFavorites.PerformLayout()
        Me.GroupBoxFavoriteLinkBehavior.ResumeLayout(False)
        Me.GroupBoxFavoriteLinkBehavior.PerformLayout()
        Me.TabPageTabs.ResumeLayout(False)
        Me.TabPageTabs.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBoxTabTitle.ResumeLayout(False)
        Me.GroupBoxTabTitle.PerformLayout()
        CType(Me.NumericUpDownLimitTitleLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownDetachedHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownDetachedWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageThumbnailSelector.ResumeLayout(False)
        Me.TabPageThumbnailSelector.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.NumericUpDownThumbnailWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownThumbnailHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageSysKeys.ResumeLayout(False)
        Me.TabPageSysKeys.PerformLayout()
        Me.TabPageWarnings.ResumeLayout(False)
        Me.TabPageWarnings.PerformLayout()
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
