''' <summary>
''' The start-up window: borderless, centred, without a taskbar entry. My.Application shows it unless
''' HideSplashScreen is set, and closes it when RDTabsMain has loaded.
''' </summary>
Public Class SplashScreen
    Inherits Form

    Public Sub New()
        Dim title As New Label
        title.Dock = DockStyle.Fill
        title.TextAlign = ContentAlignment.MiddleCenter
        title.Font = New Font(Me.Font.FontFamily, 16)
        title.Text = Application.ProductName & vbNewLine & "Loading..."
        Me.Controls.Add(title)
        Me.BackColor = SystemColors.Window
        Me.ClientSize = New Size(300, 120)
        Me.FormBorderStyle = FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub

End Class
