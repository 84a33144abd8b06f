''' <summary>
''' Dialog that shows a favorites folder path in a text box, with a button that copies it to the
''' clipboard and is disabled when the path is empty.
''' </summary>
Public Class ShowFavoriteFolderPath

    Public Sub New(ByVal path As String)

        InitializeComponent()

        TextBoxPath.Text = path

        ' An empty path leaves nothing to copy, so the button is disabled.
        If TextBoxPath.Text.Length <= 0 Then
            ButtonCopy.Enabled = False
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopy.Click
        ' Clipboard.SetText rejects an empty string, so an empty box is never copied.
        If TextBoxPath.Text.Length > 0 Then
            My.Computer.Clipboard.SetText(TextBoxPath.Text)
        End If
    End Sub

End Class
