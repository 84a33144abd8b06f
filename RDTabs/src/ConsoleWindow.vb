''' <summary>
''' Shows the application's collected console output in a text box and lets the user set how this
''' window behaves. A timer polls the shared output and its timestamp, and copies the text only when
''' the timestamp has moved past the last one shown. The three check boxes each call
''' SyncWindowSettings, which is also called once on load, so the window always matches the boxes.
''' Closing stops the timer and then disposes the form.
''' </summary>
Public Class ConsoleWindow

    ''' <summary>
    ''' Starts at the earliest date so the first tick copies any output that already has a
    ''' timestamp.
    ''' </summary>
    Private _lastUpdateTime As DateTime = Date.MinValue

    Private Sub ConsoleWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.TimerUpdate.Start()
        Me.SyncWindowSettings()
    End Sub

    Private Sub ConsoleWindow_Close(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The timer is stopped before Dispose so that no tick runs against a disposed text box.
        Me.TimerUpdate.Stop()
        ' I found a bug where the ConsoleWindow became disposed but it wasn't set back to Nothing
        Me.Dispose()
    End Sub

    Private Sub CheckBoxWordWrap_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxWordWrap.CheckedChanged
        Me.SyncWindowSettings()
    End Sub

    Private Sub CheckBoxTaskbar_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxTaskbar.CheckedChanged
        Me.SyncWindowSettings()
    End Sub

    Private Sub CheckBoxOnTop_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBoxOnTop.CheckedChanged
        Me.SyncWindowSettings()
    End Sub

    Public Sub SyncWindowSettings()
        Me.TopMost = CheckBoxOnTop.Checked
        Me.ShowInTaskbar = CheckBoxTaskbar.Checked
        ' Hiding the taskbar button also removes the minimize button.
        Me.MinimizeBox = CheckBoxTaskbar.Checked
        Me.TextBoxConsole.WordWrap = CheckBoxWordWrap.Checked
        ' Horizontal scrolling is only needed when long lines are not wrapped.
        Me.TextBoxConsole.ScrollBars = IIf(CheckBoxWordWrap.Checked, System.Windows.Forms.ScrollBars.Vertical, System.Windows.Forms.ScrollBars.Both)

        ' A window with no taskbar button is restored from minimized here.
        If Not CheckBoxTaskbar.Checked AndAlso Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Protected Overrides Sub OnStyleChanged(ByVal e As System.EventArgs)
        MyBase.OnStyleChanged(e)

        ' This repeats the restore check for style changes that do not come through
        ' SyncWindowSettings.
        If Not CheckBoxTaskbar.Checked AndAlso Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub TimerUpdate_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerUpdate.Tick
        ' Equal timestamps skip the copy, so unchanged output is not reassigned on each tick.
        If _lastUpdateTime < My.Application.ConsoleOutputTimestamp Then
            TextBoxConsole.Text = My.Application.ConsoleOutput
            If TextBoxConsole.Text.Length > 0 Then
                ' The caret goes to the end so the newest output is scrolled into view.
                TextBoxConsole.Select(TextBoxConsole.Text.Length, 0)
                TextBoxConsole.ScrollToCaret()
            End If
            _lastUpdateTime = My.Application.ConsoleOutputTimestamp
        End If
    End Sub

End Class
