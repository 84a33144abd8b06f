<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsoleWindow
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsoleWindow))
        Me.TextBoxConsole = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.CheckBoxWordWrap = New System.Windows.Forms.CheckBox
        Me.CheckBoxTaskbar = New System.Windows.Forms.CheckBox
        Me.CheckBoxOnTop = New System.Windows.Forms.CheckBox
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBoxConsole
        '
        Me.TextBoxConsole.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxConsole.BackColor = System.Drawing.Color.Black
        Me.TextBoxConsole.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxConsole.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TextBoxConsole.Location = New System.Drawing.Point(0, 0)
        Me.TextBoxConsole.MaxLength = 1000000
        Me.TextBoxConsole.Multiline = True
        Me.TextBoxConsole.Name = "TextBoxConsole"
        Me.TextBoxConsole.ReadOnly = True
        Me.TextBoxConsole.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxConsole.Size = New System.Drawing.Size(587, 302)
        Me.TextBoxConsole.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.CheckBoxWordWrap)
        Me.Panel1.Controls.Add(Me.CheckBoxTaskbar)
        Me.Panel1.Controls.Add(Me.CheckBoxOnTop)
        Me.Panel1.Location = New System.Drawing.Point(0, 301)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(403, 21)
        Me.Panel1.TabIndex = 1
        '
        'CheckBoxWordWrap
        '
        Me.CheckBoxWordWrap.AutoSize = True
        Me.CheckBoxWordWrap.Checked = True
        Me.CheckBoxWordWrap.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxWordWrap.Location = New System.Drawing.Point(327, 3)
        Me.CheckBoxWordWrap.Name = "CheckBoxWordWrap"
        Me.CheckBoxWordWrap.Size = New System.Drawing.Size(78, 17)
        Me.CheckBoxWordWrap.TabIndex = 2
        Me.CheckBoxWordWrap.Text = "Word wrap"
        Me.CheckBoxWordWrap.UseVisualStyleBackColor = True
        '
        'CheckBoxTaskbar
        '
        Me.CheckBoxTaskbar.AutoSize = True
        Me.CheckBoxTaskbar.Checked = True
        Me.CheckBoxTaskbar.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxTaskbar.Location = New System.Drawing.Point(190, 3)
        Me.CheckBoxTaskbar.Name = "CheckBoxTaskbar"
        Me.CheckBoxTaskbar.Size = New System.Drawing.Size(131, 17)
        Me.CheckBoxTaskbar.TabIndex = 1
        Me.CheckBoxTaskbar.Text = "Show entry in task bar"
        Me.CheckBoxTaskbar.UseVisualStyleBackColor = True
        '
        'CheckBoxOnTop
        '
        Me.CheckBoxOnTop.AutoSize = True
        Me.CheckBoxOnTop.Checked = True
        Me.CheckBoxOnTop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxOnTop.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxOnTop.Name = "CheckBoxOnTop"
        Me.CheckBoxOnTop.Size = New System.Drawing.Size(181, 17)
        Me.CheckBoxOnTop.TabIndex = 0
        Me.CheckBoxOnTop.Text = "Console window is always on top"
        Me.CheckBoxOnTop.UseVisualStyleBackColor = True
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 250
        '
        'ConsoleWindow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(585, 322)
        Me.Controls.Add(Me.TextBoxConsole)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(425, 123)
        Me.Name = "ConsoleWindow"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "RD Tabs Console Output"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxConsole As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxTaskbar As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOnTop As System.Windows.Forms.CheckBox
    Friend WithEvents TimerUpdate As System.Windows.Forms.Timer
    Friend WithEvents CheckBoxWordWrap As System.Windows.Forms.CheckBox
End Class
