''' <summary>
''' Modal warning that the installed Remote Desktop client has no Terminal Services Gateway support.
''' The caller reads CheckBoxDoNotWarn after ShowDialog.
''' </summary>
Public Class TSGatewayIsDisabledWarning
    Inherits Form

    Friend CheckBoxDoNotWarn As New CheckBox

    Public Sub New()
        Dim message As New Label
        Dim buttonOK As New Button
        message.SetBounds(12, 12, 376, 56)
        message.Text = "The installed Remote Desktop client does not support Terminal Services Gateway. " & _
            "The gateway settings of this connection will not be used."
        CheckBoxDoNotWarn.SetBounds(12, 76, 280, 24)
        CheckBoxDoNotWarn.Text = "Do not warn me again"
        ' Its right edge is at 313 + 75 = 388, lining up with the message (12 + 376), so both keep
        ' a 12-pixel margin inside the 400-pixel client width.
        buttonOK.SetBounds(313, 76, 75, 23)
        buttonOK.Text = "OK"
        ' Clicking the button closes the modal dialog, and ShowDialog returns OK without any Click
        ' handler.
        buttonOK.DialogResult = Windows.Forms.DialogResult.OK
        Me.Controls.AddRange(New Control() {message, CheckBoxDoNotWarn, buttonOK})
        ' Pressing Enter also triggers OK.
        Me.AcceptButton = buttonOK
        Me.Text = "Terminal Services Gateway is not available"
        Me.ClientSize = New Size(400, 111)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

End Class
