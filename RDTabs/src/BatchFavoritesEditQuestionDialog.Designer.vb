<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class BatchFavoritesEditQuestionDialog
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
        Me.RadioButtonNoRecurse = New System.Windows.Forms.RadioButton
        Me.RadioButtonYesRecurse = New System.Windows.Forms.RadioButton
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonContinue = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'RadioButtonNoRecurse
        '
        Me.RadioButtonNoRecurse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonNoRecurse.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButtonNoRecurse.Checked = True
        Me.RadioButtonNoRecurse.Location = New System.Drawing.Point(12, 12)
        Me.RadioButtonNoRecurse.Name = "RadioButtonNoRecurse"
        Me.RadioButtonNoRecurse.Size = New System.Drawing.Size(335, 38)
        Me.RadioButtonNoRecurse.TabIndex = 0
        Me.RadioButtonNoRecurse.TabStop = True
        Me.RadioButtonNoRecurse.Text = "&Batch edit only the favorites that are an immediate member of the selected favor" & _
            "ite folder(s)."
        Me.RadioButtonNoRecurse.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButtonNoRecurse.UseVisualStyleBackColor = True
        '
        'RadioButtonYesRecurse
        '
        Me.RadioButtonYesRecurse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonYesRecurse.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButtonYesRecurse.Location = New System.Drawing.Point(12, 56)
        Me.RadioButtonYesRecurse.Name = "RadioButtonYesRecurse"
        Me.RadioButtonYesRecurse.Size = New System.Drawing.Size(335, 38)
        Me.RadioButtonYesRecurse.TabIndex = 0
        Me.RadioButtonYesRecurse.Text = "&Recursively batch edit all favorites in all subfolders of the selected favorite " & _
            "folder(s)."
        Me.RadioButtonYesRecurse.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.RadioButtonYesRecurse.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(262, 98)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(85, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "C&ancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonContinue
        '
        Me.ButtonContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonContinue.Location = New System.Drawing.Point(171, 98)
        Me.ButtonContinue.Name = "ButtonContinue"
        Me.ButtonContinue.Size = New System.Drawing.Size(85, 23)
        Me.ButtonContinue.TabIndex = 1
        Me.ButtonContinue.Text = "&Continue"
        Me.ButtonContinue.UseVisualStyleBackColor = True
        '
        'BatchFavoritesEditQuestionDialog
        '
        Me.AcceptButton = Me.ButtonContinue
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(359, 133)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonContinue)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.RadioButtonYesRecurse)
        Me.Controls.Add(Me.RadioButtonNoRecurse)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BatchFavoritesEditQuestionDialog"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Batch Favorites Editing"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RadioButtonNoRecurse As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonYesRecurse As System.Windows.Forms.RadioButton
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonContinue As System.Windows.Forms.Button
End Class
