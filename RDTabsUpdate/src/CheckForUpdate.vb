' Checks an update address for a newer version, either in a form or silently. The form appends the
' version parts and platform to the address, shows a wait label, loads the page in an embedded
' browser, and hides the label once navigation completes; a timer tick repeats the check. The
' shared function downloads the reply as text and returns the version after "NewVersion", or ""
' otherwise.
Imports System.Net

Public Class CheckForUpdate

    Private _majorVersion As Integer
    Private _minorVersion As Integer
    Private _patchLevel As Integer
    Private _updateURL As String
    Private _platform As Integer

    Public Sub New(ByVal majorVersion As Integer, ByVal minorVersion As Integer, ByVal patchLevel As Integer, ByVal updateURL As String, ByVal platform As Integer)
        InitializeComponent()

        _majorVersion = majorVersion
        _minorVersion = minorVersion
        _patchLevel = patchLevel
        _updateURL = updateURL
        _platform = platform

        ' The check starts as soon as the form is constructed.
        doCheck()
    End Sub

    Private Sub doCheck()
        LabelWait.Visible = True
        LabelWait.Enabled = True
        LabelWait.BringToFront()

        ' For 2, 1, 24 and platform 1 this appends "?currentversion=2.1.24&pf=1".
        WebBrowserUpdater.Navigate(New Uri(_updateURL + "?currentversion=" + _majorVersion.ToString() + "." + _minorVersion.ToString() + "." + _patchLevel.ToString() + "&pf=" + _platform.ToString()))
    End Sub

    Private Sub WebBrowserUpdater_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles WebBrowserUpdater.Navigated
        LabelWait.Visible = False
        LabelWait.Enabled = False
        LabelWait.SendToBack()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub TimerCheck_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerCheck.Tick
        ' Stopping before rechecking makes each tick a single retry, since doCheck never restarts
        ' the timer.
        TimerCheck.Stop()

        doCheck()
    End Sub

    Public Shared Function DoBackgroundCheck(ByVal majorVersion As Integer, ByVal minorVersion As Integer, ByVal patchLevel As Integer, ByVal updateURL As String, ByVal platform As Integer) As String
        Try
            Using wc As New WebClient()

                ' Unlike the form's query, this one adds "silent=true" before the platform.
                Dim response As String = wc.DownloadString(New Uri(updateURL + "?currentversion=" + majorVersion.ToString() + "." + minorVersion.ToString() + "." + patchLevel.ToString() + "&silent=true" + "&pf=" + platform.ToString()))
                If response.Length > 0 Then
                    Dim line1 As String = response.Split(" ")(0) 'NewVersion 2.1.24.0
                    If line1 = "NewVersion" Then
                        Return response.Split(" ")(1)
                    End If
                End If
                Return ""
            End Using
        Catch ex As Exception
            ' Any download or parsing exception yields "", the same result as no new version.
            Return ""
        End Try
    End Function

End Class
