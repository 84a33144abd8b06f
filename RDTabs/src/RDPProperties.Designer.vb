<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RDPProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.TabControlConnectTo = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.NumericUpDownPort = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxConnectConsole = New System.Windows.Forms.CheckBox()
        Me.TextBoxDomain = New System.Windows.Forms.TextBox()
        Me.TextBoxPassword = New System.Windows.Forms.TextBox()
        Me.TextBoxComputer = New System.Windows.Forms.TextBox()
        Me.TextBoxDisplayName = New System.Windows.Forms.TextBox()
        Me.TextBoxUsername = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LabelUsername = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LabelComputer = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CheckBoxHideStatusBar = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton24Bit = New System.Windows.Forms.RadioButton()
        Me.RadioButton16Bit = New System.Windows.Forms.RadioButton()
        Me.RadioButton15Bit = New System.Windows.Forms.RadioButton()
        Me.RadioButton8Bit = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDownHeight = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownWidth = New System.Windows.Forms.NumericUpDown()
        Me.RadioButtonCustomSize = New System.Windows.Forms.RadioButton()
        Me.RadioButtonFitToWindow = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxSmartCards = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSerialPorts = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPrinters = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDiskDrives = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonWindowsKeyLeave = New System.Windows.Forms.RadioButton()
        Me.RadioButtonWindowsKeySend = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonSoundBring = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSoundLeave = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSoundDoNotPlay = New System.Windows.Forms.RadioButton()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.CheckBoxCacheBitmaps = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCursorBlinking = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCursorShadows = New System.Windows.Forms.CheckBox()
        Me.CheckBoxThemes = New System.Windows.Forms.CheckBox()
        Me.CheckBoxMenuWindowAnimations = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowContents = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDesktopBackground = New System.Windows.Forms.CheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.RadioButtonSecurityTLSRequried = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSecurityTLSAttempt = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSecurityRDP = New System.Windows.Forms.RadioButton()
        Me.TimerFocus = New System.Windows.Forms.Timer(Me.components)
        Me.ButtonImport = New System.Windows.Forms.Button()
        Me.TabControlConnectTo.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.NumericUpDownPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDownHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(284, 228)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(78, 23)
        Me.ButtonCancel.TabIndex = 3
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(200, 228)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(78, 23)
        Me.ButtonSave.TabIndex = 2
        Me.ButtonSave.Text = "Sa&ve"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'TabControlConnectTo
        '
        Me.TabControlConnectTo.Controls.Add(Me.TabPage1)
        Me.TabControlConnectTo.Controls.Add(Me.TabPage2)
        Me.TabControlConnectTo.Controls.Add(Me.TabPage3)
        Me.TabControlConnectTo.Controls.Add(Me.TabPage4)
        Me.TabControlConnectTo.Controls.Add(Me.TabPage5)
        Me.TabControlConnectTo.Location = New System.Drawing.Point(29, 27)
        Me.TabControlConnectTo.Margin = New System.Windows.Forms.Padding(0)
        Me.TabControlConnectTo.Name = "TabControlConnectTo"
        Me.TabControlConnectTo.SelectedIndex = 0
        Me.TabControlConnectTo.Size = New System.Drawing.Size(333, 198)
        Me.TabControlConnectTo.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.NumericUpDownPort)
        Me.TabPage1.Controls.Add(Me.CheckBoxConnectConsole)
        Me.TabPage1.Controls.Add(Me.TextBoxDomain)
        Me.TabPage1.Controls.Add(Me.TextBoxPassword)
        Me.TabPage1.Controls.Add(Me.TextBoxComputer)
        Me.TabPage1.Controls.Add(Me.TextBoxDisplayName)
        Me.TabPage1.Controls.Add(Me.TextBoxUsername)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.LabelUsername)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.LabelComputer)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(325, 172)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Logon"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'NumericUpDownPort
        '
        Me.NumericUpDownPort.Location = New System.Drawing.Point(107, 139)
        Me.NumericUpDownPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDownPort.Name = "NumericUpDownPort"
        Me.NumericUpDownPort.Size = New System.Drawing.Size(83, 20)
        Me.NumericUpDownPort.TabIndex = 11
        Me.NumericUpDownPort.Value = New Decimal(New Integer() {3389, 0, 0, 0})
        '
        'CheckBoxConnectConsole
        '
        Me.CheckBoxConnectConsole.AutoSize = True
        Me.CheckBoxConnectConsole.Location = New System.Drawing.Point(196, 143)
        Me.CheckBoxConnectConsole.Name = "CheckBoxConnectConsole"
        Me.CheckBoxConnectConsole.Size = New System.Drawing.Size(118, 17)
        Me.CheckBoxConnectConsole.TabIndex = 12
        Me.CheckBoxConnectConsole.Text = "Co&nnect to console"
        Me.CheckBoxConnectConsole.UseVisualStyleBackColor = True
        '
        'TextBoxDomain
        '
        Me.TextBoxDomain.Location = New System.Drawing.Point(107, 113)
        Me.TextBoxDomain.MaxLength = 16
        Me.TextBoxDomain.Name = "TextBoxDomain"
        Me.TextBoxDomain.Size = New System.Drawing.Size(201, 20)
        Me.TextBoxDomain.TabIndex = 9
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Enabled = False
        Me.TextBoxPassword.Location = New System.Drawing.Point(107, 87)
        Me.TextBoxPassword.MaxLength = 126
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxPassword.Size = New System.Drawing.Size(201, 20)
        Me.TextBoxPassword.TabIndex = 7
        Me.TextBoxPassword.UseSystemPasswordChar = True
        '
        'TextBoxComputer
        '
        Me.TextBoxComputer.Location = New System.Drawing.Point(107, 34)
        Me.TextBoxComputer.MaxLength = 126
        Me.TextBoxComputer.Name = "TextBoxComputer"
        Me.TextBoxComputer.Size = New System.Drawing.Size(201, 20)
        Me.TextBoxComputer.TabIndex = 3
        '
        'TextBoxDisplayName
        '
        Me.TextBoxDisplayName.Location = New System.Drawing.Point(107, 8)
        Me.TextBoxDisplayName.MaxLength = 126
        Me.TextBoxDisplayName.Name = "TextBoxDisplayName"
        Me.TextBoxDisplayName.Size = New System.Drawing.Size(201, 20)
        Me.TextBoxDisplayName.TabIndex = 1
        '
        'TextBoxUsername
        '
        Me.TextBoxUsername.Location = New System.Drawing.Point(107, 61)
        Me.TextBoxUsername.MaxLength = 126
        Me.TextBoxUsername.Name = "TextBoxUsername"
        Me.TextBoxUsername.Size = New System.Drawing.Size(201, 20)
        Me.TextBoxUsername.TabIndex = 5
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 142)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(55, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "RDP P&ort:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 116)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Do&main:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 90)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "&Password:"
        '
        'LabelUsername
        '
        Me.LabelUsername.AutoSize = True
        Me.LabelUsername.Location = New System.Drawing.Point(6, 64)
        Me.LabelUsername.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelUsername.Name = "LabelUsername"
        Me.LabelUsername.Size = New System.Drawing.Size(58, 13)
        Me.LabelUsername.TabIndex = 4
        Me.LabelUsername.Text = "&Username:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 11)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "&Display Name:"
        '
        'LabelComputer
        '
        Me.LabelComputer.AutoSize = True
        Me.LabelComputer.Location = New System.Drawing.Point(6, 37)
        Me.LabelComputer.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.LabelComputer.Name = "LabelComputer"
        Me.LabelComputer.Size = New System.Drawing.Size(95, 13)
        Me.LabelComputer.TabIndex = 2
        Me.LabelComputer.Text = "&Remote Computer:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CheckBoxHideStatusBar)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(325, 172)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Display"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CheckBoxHideStatusBar
        '
        Me.CheckBoxHideStatusBar.AutoSize = True
        Me.CheckBoxHideStatusBar.Location = New System.Drawing.Point(6, 128)
        Me.CheckBoxHideStatusBar.Name = "CheckBoxHideStatusBar"
        Me.CheckBoxHideStatusBar.Size = New System.Drawing.Size(178, 17)
        Me.CheckBoxHideStatusBar.TabIndex = 2
        Me.CheckBoxHideStatusBar.Text = "&Hide status bar while connected"
        Me.CheckBoxHideStatusBar.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton24Bit)
        Me.GroupBox2.Controls.Add(Me.RadioButton16Bit)
        Me.GroupBox2.Controls.Add(Me.RadioButton15Bit)
        Me.GroupBox2.Controls.Add(Me.RadioButton8Bit)
        Me.GroupBox2.Location = New System.Drawing.Point(168, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(154, 119)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Color Depth"
        '
        'RadioButton24Bit
        '
        Me.RadioButton24Bit.AutoSize = True
        Me.RadioButton24Bit.Checked = True
        Me.RadioButton24Bit.Location = New System.Drawing.Point(9, 86)
        Me.RadioButton24Bit.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButton24Bit.Name = "RadioButton24Bit"
        Me.RadioButton24Bit.Size = New System.Drawing.Size(139, 17)
        Me.RadioButton24Bit.TabIndex = 3
        Me.RadioButton24Bit.TabStop = True
        Me.RadioButton24Bit.Text = "&24 bit (16777216 colors)"
        Me.RadioButton24Bit.UseVisualStyleBackColor = True
        '
        'RadioButton16Bit
        '
        Me.RadioButton16Bit.AutoSize = True
        Me.RadioButton16Bit.Location = New System.Drawing.Point(9, 63)
        Me.RadioButton16Bit.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButton16Bit.Name = "RadioButton16Bit"
        Me.RadioButton16Bit.Size = New System.Drawing.Size(121, 17)
        Me.RadioButton16Bit.TabIndex = 2
        Me.RadioButton16Bit.Text = "1&6 bit (65536 colors)"
        Me.RadioButton16Bit.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.RadioButton16Bit.UseVisualStyleBackColor = True
        '
        'RadioButton15Bit
        '
        Me.RadioButton15Bit.AutoSize = True
        Me.RadioButton15Bit.Location = New System.Drawing.Point(9, 42)
        Me.RadioButton15Bit.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButton15Bit.Name = "RadioButton15Bit"
        Me.RadioButton15Bit.Size = New System.Drawing.Size(121, 17)
        Me.RadioButton15Bit.TabIndex = 1
        Me.RadioButton15Bit.Text = "1&5 bit (32768 colors)"
        Me.RadioButton15Bit.UseVisualStyleBackColor = True
        '
        'RadioButton8Bit
        '
        Me.RadioButton8Bit.AutoSize = True
        Me.RadioButton8Bit.Location = New System.Drawing.Point(9, 19)
        Me.RadioButton8Bit.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButton8Bit.Name = "RadioButton8Bit"
        Me.RadioButton8Bit.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton8Bit.TabIndex = 0
        Me.RadioButton8Bit.Text = "&8 bit (256 colors)"
        Me.RadioButton8Bit.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownHeight)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownWidth)
        Me.GroupBox1.Controls.Add(Me.RadioButtonCustomSize)
        Me.GroupBox1.Controls.Add(Me.RadioButtonFitToWindow)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(159, 119)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Screen Size"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(109, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Height"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(109, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Width"
        '
        'NumericUpDownHeight
        '
        Me.NumericUpDownHeight.Location = New System.Drawing.Point(27, 91)
        Me.NumericUpDownHeight.Maximum = New Decimal(New Integer() {1200, 0, 0, 0})
        Me.NumericUpDownHeight.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumericUpDownHeight.Name = "NumericUpDownHeight"
        Me.NumericUpDownHeight.Size = New System.Drawing.Size(76, 20)
        Me.NumericUpDownHeight.TabIndex = 4
        Me.NumericUpDownHeight.Value = New Decimal(New Integer() {768, 0, 0, 0})
        '
        'NumericUpDownWidth
        '
        Me.NumericUpDownWidth.Location = New System.Drawing.Point(27, 65)
        Me.NumericUpDownWidth.Maximum = New Decimal(New Integer() {1600, 0, 0, 0})
        Me.NumericUpDownWidth.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumericUpDownWidth.Name = "NumericUpDownWidth"
        Me.NumericUpDownWidth.Size = New System.Drawing.Size(76, 20)
        Me.NumericUpDownWidth.TabIndex = 2
        Me.NumericUpDownWidth.Value = New Decimal(New Integer() {1024, 0, 0, 0})
        '
        'RadioButtonCustomSize
        '
        Me.RadioButtonCustomSize.AutoSize = True
        Me.RadioButtonCustomSize.Location = New System.Drawing.Point(9, 42)
        Me.RadioButtonCustomSize.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButtonCustomSize.Name = "RadioButtonCustomSize"
        Me.RadioButtonCustomSize.Size = New System.Drawing.Size(69, 17)
        Me.RadioButtonCustomSize.TabIndex = 1
        Me.RadioButtonCustomSize.Text = "C&ustom..."
        Me.RadioButtonCustomSize.UseVisualStyleBackColor = True
        '
        'RadioButtonFitToWindow
        '
        Me.RadioButtonFitToWindow.AutoSize = True
        Me.RadioButtonFitToWindow.Checked = True
        Me.RadioButtonFitToWindow.Location = New System.Drawing.Point(9, 19)
        Me.RadioButtonFitToWindow.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButtonFitToWindow.Name = "RadioButtonFitToWindow"
        Me.RadioButtonFitToWindow.Size = New System.Drawing.Size(87, 17)
        Me.RadioButtonFitToWindow.TabIndex = 0
        Me.RadioButtonFitToWindow.TabStop = True
        Me.RadioButtonFitToWindow.Text = "&Fit to window"
        Me.RadioButtonFitToWindow.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.GroupBox3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(325, 172)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Local Resources"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CheckBoxSmartCards)
        Me.GroupBox5.Controls.Add(Me.CheckBoxSerialPorts)
        Me.GroupBox5.Controls.Add(Me.CheckBoxPrinters)
        Me.GroupBox5.Controls.Add(Me.CheckBoxDiskDrives)
        Me.GroupBox5.Location = New System.Drawing.Point(168, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(154, 115)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Local Devices"
        '
        'CheckBoxSmartCards
        '
        Me.CheckBoxSmartCards.AutoSize = True
        Me.CheckBoxSmartCards.Location = New System.Drawing.Point(9, 88)
        Me.CheckBoxSmartCards.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CheckBoxSmartCards.Name = "CheckBoxSmartCards"
        Me.CheckBoxSmartCards.Size = New System.Drawing.Size(82, 17)
        Me.CheckBoxSmartCards.TabIndex = 3
        Me.CheckBoxSmartCards.Text = "S&mart cards"
        Me.CheckBoxSmartCards.UseVisualStyleBackColor = True
        '
        'CheckBoxSerialPorts
        '
        Me.CheckBoxSerialPorts.AutoSize = True
        Me.CheckBoxSerialPorts.Location = New System.Drawing.Point(9, 65)
        Me.CheckBoxSerialPorts.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CheckBoxSerialPorts.Name = "CheckBoxSerialPorts"
        Me.CheckBoxSerialPorts.Size = New System.Drawing.Size(78, 17)
        Me.CheckBoxSerialPorts.TabIndex = 2
        Me.CheckBoxSerialPorts.Text = "Se&rial ports"
        Me.CheckBoxSerialPorts.UseVisualStyleBackColor = True
        '
        'CheckBoxPrinters
        '
        Me.CheckBoxPrinters.AutoSize = True
        Me.CheckBoxPrinters.Location = New System.Drawing.Point(9, 42)
        Me.CheckBoxPrinters.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CheckBoxPrinters.Name = "CheckBoxPrinters"
        Me.CheckBoxPrinters.Size = New System.Drawing.Size(61, 17)
        Me.CheckBoxPrinters.TabIndex = 1
        Me.CheckBoxPrinters.Text = "&Printers"
        Me.CheckBoxPrinters.UseVisualStyleBackColor = True
        '
        'CheckBoxDiskDrives
        '
        Me.CheckBoxDiskDrives.AutoSize = True
        Me.CheckBoxDiskDrives.Location = New System.Drawing.Point(9, 20)
        Me.CheckBoxDiskDrives.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CheckBoxDiskDrives.Name = "CheckBoxDiskDrives"
        Me.CheckBoxDiskDrives.Size = New System.Drawing.Size(78, 17)
        Me.CheckBoxDiskDrives.TabIndex = 0
        Me.CheckBoxDiskDrives.Text = "&Disk drives"
        Me.CheckBoxDiskDrives.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButtonWindowsKeyLeave)
        Me.GroupBox4.Controls.Add(Me.RadioButtonWindowsKeySend)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 99)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(159, 67)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Windows key combinations"
        '
        'RadioButtonWindowsKeyLeave
        '
        Me.RadioButtonWindowsKeyLeave.AutoSize = True
        Me.RadioButtonWindowsKeyLeave.Checked = True
        Me.RadioButtonWindowsKeyLeave.Location = New System.Drawing.Point(9, 42)
        Me.RadioButtonWindowsKeyLeave.Name = "RadioButtonWindowsKeyLeave"
        Me.RadioButtonWindowsKeyLeave.Size = New System.Drawing.Size(136, 17)
        Me.RadioButtonWindowsKeyLeave.TabIndex = 1
        Me.RadioButtonWindowsKeyLeave.TabStop = True
        Me.RadioButtonWindowsKeyLeave.Text = "L&eave on this computer"
        Me.RadioButtonWindowsKeyLeave.UseVisualStyleBackColor = True
        '
        'RadioButtonWindowsKeySend
        '
        Me.RadioButtonWindowsKeySend.AutoSize = True
        Me.RadioButtonWindowsKeySend.Location = New System.Drawing.Point(9, 19)
        Me.RadioButtonWindowsKeySend.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButtonWindowsKeySend.Name = "RadioButtonWindowsKeySend"
        Me.RadioButtonWindowsKeySend.Size = New System.Drawing.Size(144, 17)
        Me.RadioButtonWindowsKeySend.TabIndex = 0
        Me.RadioButtonWindowsKeySend.Text = "&Send to remote computer"
        Me.RadioButtonWindowsKeySend.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButtonSoundBring)
        Me.GroupBox3.Controls.Add(Me.RadioButtonSoundLeave)
        Me.GroupBox3.Controls.Add(Me.RadioButtonSoundDoNotPlay)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(159, 90)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Remote Sound"
        '
        'RadioButtonSoundBring
        '
        Me.RadioButtonSoundBring.AutoSize = True
        Me.RadioButtonSoundBring.Checked = True
        Me.RadioButtonSoundBring.Location = New System.Drawing.Point(9, 65)
        Me.RadioButtonSoundBring.Name = "RadioButtonSoundBring"
        Me.RadioButtonSoundBring.Size = New System.Drawing.Size(127, 17)
        Me.RadioButtonSoundBring.TabIndex = 2
        Me.RadioButtonSoundBring.TabStop = True
        Me.RadioButtonSoundBring.Text = "&Bring to this computer"
        Me.RadioButtonSoundBring.UseVisualStyleBackColor = True
        '
        'RadioButtonSoundLeave
        '
        Me.RadioButtonSoundLeave.AutoSize = True
        Me.RadioButtonSoundLeave.Location = New System.Drawing.Point(9, 42)
        Me.RadioButtonSoundLeave.Name = "RadioButtonSoundLeave"
        Me.RadioButtonSoundLeave.Size = New System.Drawing.Size(149, 17)
        Me.RadioButtonSoundLeave.TabIndex = 1
        Me.RadioButtonSoundLeave.Text = "&Leave at remote computer"
        Me.RadioButtonSoundLeave.UseVisualStyleBackColor = True
        '
        'RadioButtonSoundDoNotPlay
        '
        Me.RadioButtonSoundDoNotPlay.AutoSize = True
        Me.RadioButtonSoundDoNotPlay.Location = New System.Drawing.Point(9, 19)
        Me.RadioButtonSoundDoNotPlay.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButtonSoundDoNotPlay.Name = "RadioButtonSoundDoNotPlay"
        Me.RadioButtonSoundDoNotPlay.Size = New System.Drawing.Size(79, 17)
        Me.RadioButtonSoundDoNotPlay.TabIndex = 0
        Me.RadioButtonSoundDoNotPlay.Text = "&Do not play"
        Me.RadioButtonSoundDoNotPlay.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.CheckBoxCacheBitmaps)
        Me.TabPage4.Controls.Add(Me.CheckBoxCursorBlinking)
        Me.TabPage4.Controls.Add(Me.CheckBoxCursorShadows)
        Me.TabPage4.Controls.Add(Me.CheckBoxThemes)
        Me.TabPage4.Controls.Add(Me.CheckBoxMenuWindowAnimations)
        Me.TabPage4.Controls.Add(Me.CheckBoxShowContents)
        Me.TabPage4.Controls.Add(Me.CheckBoxDesktopBackground)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(325, 172)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Experience"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'CheckBoxCacheBitmaps
        '
        Me.CheckBoxCacheBitmaps.AutoSize = True
        Me.CheckBoxCacheBitmaps.Checked = True
        Me.CheckBoxCacheBitmaps.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCacheBitmaps.Location = New System.Drawing.Point(6, 144)
        Me.CheckBoxCacheBitmaps.Name = "CheckBoxCacheBitmaps"
        Me.CheckBoxCacheBitmaps.Size = New System.Drawing.Size(96, 17)
        Me.CheckBoxCacheBitmaps.TabIndex = 6
        Me.CheckBoxCacheBitmaps.Text = "C&ache bitmaps"
        Me.CheckBoxCacheBitmaps.UseVisualStyleBackColor = True
        '
        'CheckBoxCursorBlinking
        '
        Me.CheckBoxCursorBlinking.AutoSize = True
        Me.CheckBoxCursorBlinking.Checked = True
        Me.CheckBoxCursorBlinking.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCursorBlinking.Location = New System.Drawing.Point(6, 121)
        Me.CheckBoxCursorBlinking.Name = "CheckBoxCursorBlinking"
        Me.CheckBoxCursorBlinking.Size = New System.Drawing.Size(122, 17)
        Me.CheckBoxCursorBlinking.TabIndex = 5
        Me.CheckBoxCursorBlinking.Text = "Allow &blinking cursor"
        Me.CheckBoxCursorBlinking.UseVisualStyleBackColor = True
        '
        'CheckBoxCursorShadows
        '
        Me.CheckBoxCursorShadows.AutoSize = True
        Me.CheckBoxCursorShadows.Checked = True
        Me.CheckBoxCursorShadows.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCursorShadows.Location = New System.Drawing.Point(6, 98)
        Me.CheckBoxCursorShadows.Name = "CheckBoxCursorShadows"
        Me.CheckBoxCursorShadows.Size = New System.Drawing.Size(163, 17)
        Me.CheckBoxCursorShadows.TabIndex = 4
        Me.CheckBoxCursorShadows.Text = "Allow s&hadows under cursors"
        Me.CheckBoxCursorShadows.UseVisualStyleBackColor = True
        '
        'CheckBoxThemes
        '
        Me.CheckBoxThemes.AutoSize = True
        Me.CheckBoxThemes.Location = New System.Drawing.Point(6, 75)
        Me.CheckBoxThemes.Name = "CheckBoxThemes"
        Me.CheckBoxThemes.Size = New System.Drawing.Size(111, 17)
        Me.CheckBoxThemes.TabIndex = 3
        Me.CheckBoxThemes.Text = "Allow &themed GUI"
        Me.CheckBoxThemes.UseVisualStyleBackColor = True
        '
        'CheckBoxMenuWindowAnimations
        '
        Me.CheckBoxMenuWindowAnimations.AutoSize = True
        Me.CheckBoxMenuWindowAnimations.Location = New System.Drawing.Point(6, 52)
        Me.CheckBoxMenuWindowAnimations.Name = "CheckBoxMenuWindowAnimations"
        Me.CheckBoxMenuWindowAnimations.Size = New System.Drawing.Size(193, 17)
        Me.CheckBoxMenuWindowAnimations.TabIndex = 2
        Me.CheckBoxMenuWindowAnimations.Text = "Allow &menu and window animations"
        Me.CheckBoxMenuWindowAnimations.UseVisualStyleBackColor = True
        '
        'CheckBoxShowContents
        '
        Me.CheckBoxShowContents.AutoSize = True
        Me.CheckBoxShowContents.Location = New System.Drawing.Point(6, 29)
        Me.CheckBoxShowContents.Name = "CheckBoxShowContents"
        Me.CheckBoxShowContents.Size = New System.Drawing.Size(219, 17)
        Me.CheckBoxShowContents.TabIndex = 1
        Me.CheckBoxShowContents.Text = "&Show contents of window while dragging"
        Me.CheckBoxShowContents.UseVisualStyleBackColor = True
        '
        'CheckBoxDesktopBackground
        '
        Me.CheckBoxDesktopBackground.AutoSize = True
        Me.CheckBoxDesktopBackground.Location = New System.Drawing.Point(6, 6)
        Me.CheckBoxDesktopBackground.Margin = New System.Windows.Forms.Padding(6, 6, 3, 3)
        Me.CheckBoxDesktopBackground.Name = "CheckBoxDesktopBackground"
        Me.CheckBoxDesktopBackground.Size = New System.Drawing.Size(152, 17)
        Me.CheckBoxDesktopBackground.TabIndex = 0
        Me.CheckBoxDesktopBackground.Text = "Allow &desktop background"
        Me.CheckBoxDesktopBackground.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.RadioButtonSecurityTLSRequried)
        Me.TabPage5.Controls.Add(Me.RadioButtonSecurityTLSAttempt)
        Me.TabPage5.Controls.Add(Me.RadioButtonSecurityRDP)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(325, 172)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Security"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'RadioButtonSecurityTLSRequried
        '
        Me.RadioButtonSecurityTLSRequried.AutoSize = True
        Me.RadioButtonSecurityTLSRequried.Location = New System.Drawing.Point(6, 52)
        Me.RadioButtonSecurityTLSRequried.Name = "RadioButtonSecurityTLSRequried"
        Me.RadioButtonSecurityTLSRequried.Size = New System.Drawing.Size(262, 17)
        Me.RadioButtonSecurityTLSRequried.TabIndex = 2
        Me.RadioButtonSecurityTLSRequried.Text = "&Require TLS mutual authentication and encryption"
        Me.RadioButtonSecurityTLSRequried.UseVisualStyleBackColor = True
        '
        'RadioButtonSecurityTLSAttempt
        '
        Me.RadioButtonSecurityTLSAttempt.AutoSize = True
        Me.RadioButtonSecurityTLSAttempt.Checked = True
        Me.RadioButtonSecurityTLSAttempt.Location = New System.Drawing.Point(6, 29)
        Me.RadioButtonSecurityTLSAttempt.Name = "RadioButtonSecurityTLSAttempt"
        Me.RadioButtonSecurityTLSAttempt.Size = New System.Drawing.Size(314, 17)
        Me.RadioButtonSecurityTLSAttempt.TabIndex = 1
        Me.RadioButtonSecurityTLSAttempt.TabStop = True
        Me.RadioButtonSecurityTLSAttempt.Text = "A&ttempt TLS but allow only RDP security if TLS is unavailable"
        Me.RadioButtonSecurityTLSAttempt.UseVisualStyleBackColor = True
        '
        'RadioButtonSecurityRDP
        '
        Me.RadioButtonSecurityRDP.AutoSize = True
        Me.RadioButtonSecurityRDP.Location = New System.Drawing.Point(6, 6)
        Me.RadioButtonSecurityRDP.Margin = New System.Windows.Forms.Padding(6, 6, 3, 3)
        Me.RadioButtonSecurityRDP.Name = "RadioButtonSecurityRDP"
        Me.RadioButtonSecurityRDP.Size = New System.Drawing.Size(281, 17)
        Me.RadioButtonSecurityRDP.TabIndex = 0
        Me.RadioButtonSecurityRDP.Text = "&Use RDP security layer only (no mutual authentication)"
        Me.RadioButtonSecurityRDP.UseVisualStyleBackColor = True
        '
        'TimerFocus
        '
        Me.TimerFocus.Interval = 50
        '
        'ButtonImport
        '
        Me.ButtonImport.Location = New System.Drawing.Point(29, 228)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(78, 23)
        Me.ButtonImport.TabIndex = 1
        Me.ButtonImport.Text = "&Import..."
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'RDPProperties
        '
        Me.AcceptButton = Me.ButtonSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(390, 278)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.TabControlConnectTo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RDPProperties"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "RDP Connection Properties"
        Me.TabControlConnectTo.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.NumericUpDownPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.NumericUpDownHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents TabControlConnectTo As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxConnectConsole As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxDomain As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents LabelUsername As System.Windows.Forms.Label
    Friend WithEvents LabelComputer As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton24Bit As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton16Bit As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton15Bit As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8Bit As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButtonCustomSize As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFitToWindow As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxSmartCards As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSerialPorts As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPrinters As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDiskDrives As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonWindowsKeyLeave As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonWindowsKeySend As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonSoundBring As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSoundLeave As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSoundDoNotPlay As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxCacheBitmaps As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCursorBlinking As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCursorShadows As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxThemes As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMenuWindowAnimations As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowContents As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDesktopBackground As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents RadioButtonSecurityTLSRequried As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSecurityTLSAttempt As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSecurityRDP As System.Windows.Forms.RadioButton
    Friend WithEvents NumericUpDownPort As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBoxDisplayName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TimerFocus As System.Windows.Forms.Timer
    Friend WithEvents TextBoxComputer As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxHideStatusBar As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonImport As System.Windows.Forms.Button
End Class
