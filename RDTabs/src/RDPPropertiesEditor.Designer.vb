<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RDPPropertiesEditor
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Display Name")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Computer")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Username")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Password")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Domain")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("RDP Port")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Connect to console")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Automatically ""redial"" on error")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Logon", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6, TreeNode7, TreeNode8})
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Screen Size")
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Color Depth")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Scale oversized desktop to fit in tab pane")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Hide status bar while connected")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Display", New System.Windows.Forms.TreeNode() {TreeNode10, TreeNode11, TreeNode12, TreeNode13})
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Remote Sound")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Windows key combinations")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Disk drives")
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Devices")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Clipboard")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Printers")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Serial ports")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Smart cards")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Resources", New System.Windows.Forms.TreeNode() {TreeNode17, TreeNode18, TreeNode19, TreeNode20, TreeNode21, TreeNode22})
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Local Resources", New System.Windows.Forms.TreeNode() {TreeNode15, TreeNode16, TreeNode23})
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Shell")
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Desktop background")
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Shadows under cursors")
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Desktop Composition")
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Font smoothing")
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Menu and window animation")
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Themes")
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Blinking cursor")
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bitmap caching")
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Show contents of window while dragging")
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Allow the following", New System.Windows.Forms.TreeNode() {TreeNode26, TreeNode27, TreeNode28, TreeNode29, TreeNode30, TreeNode31, TreeNode32, TreeNode33, TreeNode34})
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Automatically reconnect if connection is dropped")
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Disable Remote Desktop Protocol compression")
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Experience", New System.Windows.Forms.TreeNode() {TreeNode35, TreeNode36, TreeNode37})
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Server security and authentication")
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Use gateway")
        Dim TreeNode41 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Use automatic gateway settings")
        Dim TreeNode42 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Server")
        Dim TreeNode43 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Username")
        Dim TreeNode44 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Password")
        Dim TreeNode45 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Domain")
        Dim TreeNode46 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Logon method")
        Dim TreeNode47 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Bypass TS Gateway server for local addresses")
        Dim TreeNode48 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Terminal Services Gateway", New System.Windows.Forms.TreeNode() {TreeNode40, TreeNode41, TreeNode42, TreeNode43, TreeNode44, TreeNode45, TreeNode46, TreeNode47})
        Dim TreeNode49 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Enable Network Level Authentication (Vista/Server 2008 only)")
        Dim TreeNode50 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Advanced", New System.Windows.Forms.TreeNode() {TreeNode39, TreeNode48, TreeNode49})
        Dim TreeNode51 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Connection Properties", New System.Windows.Forms.TreeNode() {TreeNode9, TreeNode14, TreeNode24, TreeNode25, TreeNode38, TreeNode50})
        Me.LabelTop = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TreeView1 = New RDTabs.TriStateTreeView
        Me.PanelLine = New System.Windows.Forms.Panel
        Me.LinkLabelPathToFavorite = New System.Windows.Forms.LinkLabel
        Me.RdpControlPropertyEditor1 = New RDPControl.RDPControlPropertyEditor
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelTop
        '
        Me.LabelTop.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.LabelTop.BackColor = System.Drawing.Color.Azure
        Me.LabelTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelTop.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTop.ForeColor = System.Drawing.Color.Black
        Me.LabelTop.Location = New System.Drawing.Point(4, -5)
        Me.LabelTop.Name = "LabelTop"
        Me.LabelTop.Size = New System.Drawing.Size(374, 23)
        Me.LabelTop.TabIndex = 0
        Me.LabelTop.Text = " "
        Me.LabelTop.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TreeView1)
        Me.SplitContainer1.Panel1MinSize = 50
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.AutoScroll = True
        Me.SplitContainer1.Panel2.AutoScrollMinSize = New System.Drawing.Size(3, 180)
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelLine)
        Me.SplitContainer1.Panel2.Controls.Add(Me.LinkLabelPathToFavorite)
        Me.SplitContainer1.Panel2.Controls.Add(Me.LabelTop)
        Me.SplitContainer1.Panel2.Controls.Add(Me.RdpControlPropertyEditor1)
        Me.SplitContainer1.Panel2MinSize = 50
        Me.SplitContainer1.Size = New System.Drawing.Size(612, 265)
        Me.SplitContainer1.SplitterDistance = 230
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 2
        '
        'TreeView1
        '
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.ImageIndex = 0
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "FavoriteName"
        TreeNode1.Text = "Display Name"
        TreeNode2.Name = "ServerName"
        TreeNode2.Text = "Computer"
        TreeNode3.Name = "UserName"
        TreeNode3.Text = "Username"
        TreeNode4.Name = "PasswordMask"
        TreeNode4.Text = "Password"
        TreeNode5.Name = "DomainName"
        TreeNode5.Text = "Domain"
        TreeNode6.Name = "RDPPort"
        TreeNode6.Text = "RDP Port"
        TreeNode7.Name = "ConnectToConsole"
        TreeNode7.Text = "Connect to console"
        TreeNode8.Name = "AutoRedial"
        TreeNode8.Text = "Automatically ""redial"" on error"
        TreeNode9.Name = "GROUP_Logon"
        TreeNode9.Text = "Logon"
        TreeNode10.Name = "MULTI_ScreenSize"
        TreeNode10.Text = "Screen Size"
        TreeNode11.Name = "BitDepth"
        TreeNode11.Text = "Color Depth"
        TreeNode12.Name = "ScaleDesktopToFit"
        TreeNode12.Text = "Scale oversized desktop to fit in tab pane"
        TreeNode13.Name = "HideStatusBar"
        TreeNode13.Text = "Hide status bar while connected"
        TreeNode14.Name = "GROUP_Display"
        TreeNode14.Text = "Display"
        TreeNode15.Name = "AudioRedirectionMode"
        TreeNode15.Text = "Remote Sound"
        TreeNode16.Name = "KeyboardHookMode"
        TreeNode16.Text = "Windows key combinations"
        TreeNode17.Name = "MULTI_ResourceDrives"
        TreeNode17.Text = "Disk drives"
        TreeNode18.Name = "MULTI_ResourceDevices"
        TreeNode18.Text = "Devices"
        TreeNode19.Name = "ResourceClipboard"
        TreeNode19.Text = "Clipboard"
        TreeNode20.Name = "ResourcePrinters"
        TreeNode20.Text = "Printers"
        TreeNode21.Name = "ResourceSerialPorts"
        TreeNode21.Text = "Serial ports"
        TreeNode22.Name = "ResourceSmartCards"
        TreeNode22.Text = "Smart cards"
        TreeNode23.Name = "GROUP_Resources"
        TreeNode23.Text = "Resources"
        TreeNode24.Name = "GROUP_LocalResources"
        TreeNode24.Text = "Local Resources"
        TreeNode25.Name = "MULTI_Shell"
        TreeNode25.Text = "Shell"
        TreeNode26.Name = "DisplayDesktopBackground"
        TreeNode26.Text = "Desktop background"
        TreeNode27.Name = "DisplayCursorShadows"
        TreeNode27.Text = "Shadows under cursors"
        TreeNode28.Name = "DisplayDesktopComposition"
        TreeNode28.Text = "Desktop Composition"
        TreeNode29.Name = "DisplayFontSmoothing"
        TreeNode29.Text = "Font smoothing"
        TreeNode30.Name = "DisplayMenuWindowAnimations"
        TreeNode30.Text = "Menu and window animation"
        TreeNode31.Name = "DisplayThemes"
        TreeNode31.Text = "Themes"
        TreeNode32.Name = "DisplayCursorBlinking"
        TreeNode32.Text = "Blinking cursor"
        TreeNode33.Name = "CacheBitmaps"
        TreeNode33.Text = "Bitmap caching"
        TreeNode34.Name = "DisplayContentsWhileDragging"
        TreeNode34.Text = "Show contents of window while dragging"
        TreeNode35.Name = "GROUP_AllowTheFollowing"
        TreeNode35.Text = "Allow the following"
        TreeNode36.Name = "AutoReconnect"
        TreeNode36.Text = "Automatically reconnect if connection is dropped"
        TreeNode37.Name = "DisableCompression"
        TreeNode37.Text = "Disable Remote Desktop Protocol compression"
        TreeNode38.Name = "GROUP_Experience"
        TreeNode38.Text = "Experience"
        TreeNode39.Name = "AuthenticationLevel"
        TreeNode39.Text = "Server security and authentication"
        TreeNode40.Name = "TSGatewayEnabled"
        TreeNode40.Text = "Use gateway"
        TreeNode41.Name = "TSGatewayAutoDetect"
        TreeNode41.Text = "Use automatic gateway settings"
        TreeNode42.Name = "TSGatewayServer"
        TreeNode42.Text = "Server"
        TreeNode43.Name = "TSGatewayUsername"
        TreeNode43.Text = "Username"
        TreeNode44.Name = "TSGatewayPasswordMask"
        TreeNode44.Text = "Password"
        TreeNode45.Name = "TSGatewayDomain"
        TreeNode45.Text = "Domain"
        TreeNode46.Name = "TSGatewayLogonAuthMethod"
        TreeNode46.Text = "Logon method"
        TreeNode47.Name = "TSGatewayBypassForLocal"
        TreeNode47.Text = "Bypass TS Gateway server for local addresses"
        TreeNode48.Name = "GROUP_TSGateway"
        TreeNode48.Text = "Terminal Services Gateway"
        TreeNode49.Name = "NetworkLevelAuthentication"
        TreeNode49.Text = "Enable Network Level Authentication (Vista/Server 2008 only)"
        TreeNode50.Name = "GROUP_Advanced"
        TreeNode50.Text = "Advanced"
        TreeNode51.Name = "GROUP_Root"
        TreeNode51.Text = "Connection Properties"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode51})
        Me.TreeView1.SelectedImageIndex = 0
        Me.TreeView1.Size = New System.Drawing.Size(230, 265)
        Me.TreeView1.TabIndex = 0
        '
        'PanelLine
        '
        Me.PanelLine.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelLine.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLine.Location = New System.Drawing.Point(0, 0)
        Me.PanelLine.Name = "PanelLine"
        Me.PanelLine.Size = New System.Drawing.Size(1, 265)
        Me.PanelLine.TabIndex = 3
        '
        'LinkLabelPathToFavorite
        '
        Me.LinkLabelPathToFavorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelPathToFavorite.Enabled = False
        Me.LinkLabelPathToFavorite.Location = New System.Drawing.Point(3, 276)
        Me.LinkLabelPathToFavorite.Name = "LinkLabelPathToFavorite"
        Me.LinkLabelPathToFavorite.Size = New System.Drawing.Size(375, 22)
        Me.LinkLabelPathToFavorite.TabIndex = 2
        Me.LinkLabelPathToFavorite.TabStop = True
        Me.LinkLabelPathToFavorite.Text = "Get XML encoded ""favorite folder path"" used for scripting."
        Me.LinkLabelPathToFavorite.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LinkLabelPathToFavorite.Visible = False
        '
        'RdpControlPropertyEditor1
        '
        Me.RdpControlPropertyEditor1.AllowedToScreenCaptureOrChangeDisplayName = True
        Me.RdpControlPropertyEditor1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.RdpControlPropertyEditor1.InlineAutoComplete = False
        Me.RdpControlPropertyEditor1.Location = New System.Drawing.Point(4, 18)
        Me.RdpControlPropertyEditor1.Margin = New System.Windows.Forms.Padding(0)
        Me.RdpControlPropertyEditor1.Name = "RdpControlPropertyEditor1"
        Me.RdpControlPropertyEditor1.OverrideTSGatewayCheckingBehavior = False
        Me.RdpControlPropertyEditor1.Padding = New System.Windows.Forms.Padding(1, 6, 0, 0)
        Me.RdpControlPropertyEditor1.Size = New System.Drawing.Size(374, 256)
        Me.RdpControlPropertyEditor1.TabIndex = 1
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(612, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Tahoma", 7.25!)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(591, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = "Check only the properties you wish to update on all selected favorites, then fill " & _
            "in the new values on the right."
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Tahoma", 4.0!)
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(6, 17)
        Me.ToolStripStatusLabel2.Text = " "
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStrip1)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.ButtonClose)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(612, 265)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(612, 312)
        Me.ToolStripContainer1.TabIndex = 4
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ButtonClose
        '
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(-10000, -10000)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 99999
        Me.ButtonClose.TabStop = False
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'RDPPropertiesEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(612, 312)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 339)
        Me.Name = "RDPPropertiesEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Remote Desktop Connection Properties"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RdpControlPropertyEditor1 As RDPControl.RDPControlPropertyEditor
    Friend WithEvents LabelTop As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents TreeView1 As TriStateTreeView
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents LinkLabelPathToFavorite As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelLine As System.Windows.Forms.Panel
End Class
