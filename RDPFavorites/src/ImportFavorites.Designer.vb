<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportFavorites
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxFileName = New System.Windows.Forms.TextBox
        Me.ButtonBrowse = New System.Windows.Forms.Button
        Me.GroupBoxExisting = New System.Windows.Forms.GroupBox
        Me.RadioButtonAsk = New System.Windows.Forms.RadioButton
        Me.RadioButtonOverwrite = New System.Windows.Forms.RadioButton
        Me.RadioButtonDoNotOverwrite = New System.Windows.Forms.RadioButton
        Me.ButtonImport = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.OpenFileDialogImport = New System.Windows.Forms.OpenFileDialog
        Me.GroupBoxExisting.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(330, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Import from this file (exported favorites, or an .rdp file):"
        '
        'TextBoxFileName
        '
        Me.TextBoxFileName.Location = New System.Drawing.Point(12, 26)
        Me.TextBoxFileName.Name = "TextBoxFileName"
        Me.TextBoxFileName.Size = New System.Drawing.Size(290, 20)
        Me.TextBoxFileName.TabIndex = 1
        '
        'ButtonBrowse
        '
        Me.ButtonBrowse.Location = New System.Drawing.Point(308, 24)
        Me.ButtonBrowse.Name = "ButtonBrowse"
        Me.ButtonBrowse.Size = New System.Drawing.Size(75, 23)
        Me.ButtonBrowse.TabIndex = 2
        Me.ButtonBrowse.Text = "&Browse..."
        Me.ButtonBrowse.UseVisualStyleBackColor = True
        '
        'GroupBoxExisting
        '
        Me.GroupBoxExisting.Controls.Add(Me.RadioButtonAsk)
        Me.GroupBoxExisting.Controls.Add(Me.RadioButtonOverwrite)
        Me.GroupBoxExisting.Controls.Add(Me.RadioButtonDoNotOverwrite)
        Me.GroupBoxExisting.Location = New System.Drawing.Point(12, 56)
        Me.GroupBoxExisting.Name = "GroupBoxExisting"
        Me.GroupBoxExisting.Size = New System.Drawing.Size(371, 90)
        Me.GroupBoxExisting.TabIndex = 3
        Me.GroupBoxExisting.TabStop = False
        Me.GroupBoxExisting.Text = "When a favorite by the same name is already in the folder"
        '
        'RadioButtonAsk
        '
        Me.RadioButtonAsk.AutoSize = True
        Me.RadioButtonAsk.Checked = True
        Me.RadioButtonAsk.Location = New System.Drawing.Point(10, 19)
        Me.RadioButtonAsk.Name = "RadioButtonAsk"
        Me.RadioButtonAsk.Size = New System.Drawing.Size(96, 17)
        Me.RadioButtonAsk.TabIndex = 0
        Me.RadioButtonAsk.TabStop = True
        Me.RadioButtonAsk.Text = "&Ask each time"
        Me.RadioButtonAsk.UseVisualStyleBackColor = True
        '
        'RadioButtonOverwrite
        '
        Me.RadioButtonOverwrite.AutoSize = True
        Me.RadioButtonOverwrite.Location = New System.Drawing.Point(10, 42)
        Me.RadioButtonOverwrite.Name = "RadioButtonOverwrite"
        Me.RadioButtonOverwrite.Size = New System.Drawing.Size(180, 17)
        Me.RadioButtonOverwrite.TabIndex = 1
        Me.RadioButtonOverwrite.Text = "&Replace it with the imported one"
        Me.RadioButtonOverwrite.UseVisualStyleBackColor = True
        '
        'RadioButtonDoNotOverwrite
        '
        Me.RadioButtonDoNotOverwrite.AutoSize = True
        Me.RadioButtonDoNotOverwrite.Location = New System.Drawing.Point(10, 65)
        Me.RadioButtonDoNotOverwrite.Name = "RadioButtonDoNotOverwrite"
        Me.RadioButtonDoNotOverwrite.Size = New System.Drawing.Size(190, 17)
        Me.RadioButtonDoNotOverwrite.TabIndex = 2
        Me.RadioButtonDoNotOverwrite.Text = "&Keep it and skip the imported one"
        Me.RadioButtonDoNotOverwrite.UseVisualStyleBackColor = True
        '
        'ButtonImport
        '
        Me.ButtonImport.Location = New System.Drawing.Point(227, 156)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(75, 23)
        Me.ButtonImport.TabIndex = 4
        Me.ButtonImport.Text = "&Import"
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(308, 156)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'OpenFileDialogImport
        '
        Me.OpenFileDialogImport.Filter = "Favorites (*.xml)|*.xml|RDP files (*.rdp)|*.rdp|All files (*.*)|*.*"
        Me.OpenFileDialogImport.Title = "Import favorites from..."
        '
        'ImportFavorites
        '
        Me.AcceptButton = Me.ButtonImport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(395, 191)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.GroupBoxExisting)
        Me.Controls.Add(Me.ButtonBrowse)
        Me.Controls.Add(Me.TextBoxFileName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportFavorites"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Favorites"
        Me.GroupBoxExisting.ResumeLayout(False)
        Me.GroupBoxExisting.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFileName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBrowse As System.Windows.Forms.Button
    Friend WithEvents GroupBoxExisting As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonAsk As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOverwrite As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDoNotOverwrite As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonImport As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialogImport As System.Windows.Forms.OpenFileDialog
End Class
