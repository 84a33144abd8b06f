''' <summary>
''' The notice that Windows ran out of window handles. My.Application shows it invisibly and off screen
''' at start, so its handles already exist when they run out; DoShowNow then only has to reveal it.
''' </summary>
Public Class ErrorCreatingWindowHandle
    Inherits Form

    Private _message As New Label

    Public Sub New()
        _message.Dock = DockStyle.Fill
        _message.Padding = New Padding(10)
        Me.Controls.Add(_message)
        Me.Text = "RD Tabs: Error creating window handle"
        Me.ClientSize = New Size(420, 100)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(-32000, -32000)
        Me.Opacity = 0
    End Sub

    ''' <summary>
    ''' Changes only text, position, opacity and z-order, none of which needs a new window handle.
    ''' </summary>
    Public Sub DoShowNow()
        _message.Text = "Windows has run out of window handles, so RD Tabs could not create a window. " & _
            "From now on RD Tabs opens at most " & My.Application.MaxTabCount & " tabs. Close some tabs or other programs to free handles."
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Me.Location = New Point(area.Left + (area.Width - Me.Width) \ 2, area.Top + (area.Height - Me.Height) \ 2)
        Me.Opacity = 1
        Me.TopMost = True
        Me.Activate()
    End Sub

End Class
