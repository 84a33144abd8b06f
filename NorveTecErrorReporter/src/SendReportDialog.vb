' Collects a crash report in a dialog and sends it to a web address. The constructor writes
' diagnostic text (application, framework, OS, exception chain, assemblies, extra information)
' into TextBoxException. The send button swaps panels and starts a background thread that issues
' one HTTP GET with the report URL-encoded in the query string. That thread passes status text and
' the final UI reset back to the form through Invoke with the two delegates. Closing the form
' aborts the thread, and the abort path skips the final Invoke.
Imports System.Collections.ObjectModel
Imports System.Reflection

Public Class SendReportDialog

    Sub New(ByVal reportURL As String, ByVal appName As String, ByVal ex As Exception, ByVal appVer As Version, ByVal assems As ReadOnlyCollection(Of Assembly), Optional ByVal otherInformation As String = "")
        ' With On Error Resume Next, a failing step, such as appVer being Nothing, is skipped and
        ' construction carries on, leaving the report text partly built.
        On Error Resume Next

        ' Las "llamadas" a "Me.InitializeComponent" requeridas por el Diseñador de Windows Forms
        InitializeComponent()

        ' Agregar cualquier inicialización después de InitializeComponent().
        _URL = reportURL
        _appName = appName
        _appVersion = appVer

        ' The designer texts hold the placeholder "%app%", which is swapped for the application
        ' name here.
        Me.Text = Me.Text.Replace("%app%", appName)
        LabelMessage.Text = LabelMessage.Text.Replace("%app%", appName)

        TextBoxException.Text = "Application: " & appName & " " & appVer.ToString & vbCrLf
        TextBoxException.Text &= "Framework: " & Environment.Version.ToString & vbCrLf
        ' The service pack, with its leading comma, is added only when it is present and
        ' non-empty; otherwise an empty string is used.
        TextBoxException.Text &= ("OS: " & My.Computer.Info.OSFullName & " " & _
            Environment.OSVersion.Version.Major & "." & _
            Environment.OSVersion.Version.Minor & "." & _
            Environment.OSVersion.Version.Build & _
            IIf(Environment.OSVersion.ServicePack IsNot Nothing AndAlso Environment.OSVersion.ServicePack.Length > 0, _
                ", " & Environment.OSVersion.ServicePack, "") & _
            " (" & My.Computer.Info.OSPlatform & ")" & vbCrLf & vbCrLf)

        TextBoxException.Text &= "Immediate Exception: " & vbCrLf & ex.ToString & vbCrLf & vbCrLf
        If ex.InnerException IsNot Nothing Then
            TextBoxException.Text &= "Inner Exception: " & vbCrLf & ex.InnerException.ToString & vbCrLf & vbCrLf
        End If
        ' GetBaseException returns ex itself when there is no inner chain, so this section appears
        ' only when a deeper exception exists. With exactly one inner exception, that exception is
        ' printed both as Inner and as Base.
        If ex.GetBaseException IsNot ex Then
            TextBoxException.Text &= "Base Exception: " & vbCrLf & ex.GetBaseException.ToString & vbCrLf & vbCrLf
        End If

        TextBoxException.Text &= "Assemblies: " & vbCrLf

        ' The first flag puts a line break between assembly entries but not before the first one,
        ' and an empty collection prints "None".
        Dim first As Boolean = True
        Dim a As Assembly
        For Each a In assems
            If Not first Then TextBoxException.Text &= vbCrLf
            TextBoxException.Text &= a.FullName & ", " & a.ImageRuntimeVersion
            first = False
        Next a
        If first = True Then TextBoxException.Text &= "None"
        TextBoxException.Text &= vbCrLf & vbCrLf

        If otherInformation.Length > 0 Then
            TextBoxException.Text &= "Other Information: " & vbCrLf & otherInformation & _
                vbCrLf & vbCrLf
        End If
    End Sub

    Private Sub SendReportDialog_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' Abort raises ThreadAbortException inside SendReportThread, which sets aborted so that
        ' the worker makes no Invoke on a closing form.
        If _thr IsNot Nothing Then _thr.Abort()
    End Sub

    Private Sub CheckBoxOnTop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxOnTop.CheckedChanged
        Me.TopMost = CheckBoxOnTop.Checked
    End Sub

    Private Sub ButtonSendErrorReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSendErrorReport.Click
        Try
            ' The panels are swapped and the form is repainted before the worker starts, so the
            ' sending view is shown while the request runs.
            PanelSending.BringToFront()
            PanelReport.Enabled = False
            PanelReport.Visible = False
            PanelSending.Enabled = True
            PanelSending.Visible = True
            Me.TopMost = False
            Me.Refresh()

            ' If the thread cannot be created or started, the Catch below reports it and closes
            ' the dialog.
            _thr = New System.Threading.Thread(AddressOf SendReportThread)
            _thr.Start()
        Catch
            MessageBox.Show("Unable to send error report: thread creation violation." & _
                "  Please report this to the author via the website.", _
                "Unable to send error report", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Try
                Me.Close()
            Catch
            End Try
        End Try
    End Sub

    Private _thr As System.Threading.Thread = Nothing

    Public Delegate Sub UpdateStatusLabelDelegate(ByVal str As String)
    Public Delegate Sub CloseWindowDelegate()

    Private _URL As String = ""
    Private _appName As String = ""
    Private _appVersion As Version
    ''' <summary>
    ''' These delegates are created once and passed to Me.Invoke, so the worker thread changes
    ''' controls only on the UI thread.
    ''' </summary>
    Private delUpdateLabel As New UpdateStatusLabelDelegate(AddressOf UpdateStatusLabel)
    Private delClose As New CloseWindowDelegate(AddressOf CloseWindow)

    Private Sub SendReportThread()
        Dim aborted As Boolean = False
        Try
            System.Threading.Thread.Sleep(1000)
            Dim wc As New System.Net.WebClient
            ' The query has the form ?a=name&v=version&e=body. The body is an optional
            ' email-permission line, then the diagnostic text, then the user's description.
            Dim ret As String = wc.DownloadString(_URL & _
                        "?a=" & System.Web.HttpUtility.UrlEncode(_appName) & _
                        "&v=" & System.Web.HttpUtility.UrlEncode(_appVersion.ToString) & _
                        "&e=" & System.Web.HttpUtility.UrlEncode( _
                            CStr(IIf(CheckBoxEmail.Checked, "PERMISSION TO EMAIL USER: " & TextBoxEmail.Text & vbCrLf & vbCrLf, "")) & _
                            TextBoxException.Text & vbCrLf & vbCrLf & _
                            "User Description:" & vbCrLf & TextBoxUserDescription.Text))
            ' The reply is expected as STATUS|details, with STATUS compared case-insensitively.
            ' For example, "success|x" shows success, "FAILURE|Bad key" shows "Details: Bad key",
            ' "ERROR|x" gives failure (1), and "OK" with no pipe gives failure (2).
            If ret.Split("|"c).Length >= 2 Then
                If ret.Split("|"c)(0).ToUpper = "SUCCESS" Then
                    ' Successful
                    Me.Invoke(delUpdateLabel, New Object() {"Error Report Successfully Transmitted" & vbCrLf & vbCrLf & "Thank you!"})
                ElseIf ret.Split("|"c)(0).ToUpper = "FAILURE" Then
                    Me.Invoke(delUpdateLabel, New Object() {"Failed to Send Error Report" & vbCrLf & _
                        "Details: " & ret.Split("|"c)(1)})
                Else
                    Me.Invoke(delUpdateLabel, New Object() {"Failed to Send Error Report" & vbCrLf & _
                        "Details: Communications Failure (1): Invalid response from server"})
                End If
            Else
                Me.Invoke(delUpdateLabel, New Object() {"Failed to Send Error Report" & vbCrLf & _
                    "Details: Communications Failure (2): Invalid response from server"})
            End If
        Catch e As Threading.ThreadAbortException
            aborted = True
            Return
        Catch e As Exception
            Me.Invoke(delUpdateLabel, New Object() {"Failed to Send Error Report" & vbCrLf & _
                "Details: Communications Failure (3): " & e.Message})
        Finally
            ' Finally also runs after the Return in the abort Catch, which is why the aborted flag
            ' is needed to skip this Invoke.
            If Not aborted Then Me.Invoke(delClose)
        End Try
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub UpdateStatusLabel(ByVal str As String)
        LabelSendStatus.Text = str
    End Sub
    ''' <summary>
    ''' The window is not closed here; the progress bar stops and resets, and Cancel becomes Close,
    ''' which still closes the form through ButtonCancel_Click.
    ''' </summary>
    Private Sub CloseWindow()
        Me.ProgressBarSending.Style = ProgressBarStyle.Blocks
        Me.ProgressBarSending.Value = 0

        Me.PanelSending.Cursor = Cursors.Arrow

        Me.ButtonCancel.Text = "&Close"
    End Sub

    Private Sub CheckBoxEmail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxEmail.CheckedChanged
        TextBoxEmail.Enabled = CheckBoxEmail.Checked
    End Sub

    Private Sub TextBoxEmail_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEmail.GotFocus
        ' Both the gray colour and the exact placeholder text are required, so that text typed by
        ' the user that matches the placeholder is not cleared.
        If TextBoxEmail.ForeColor = SystemColors.GrayText AndAlso TextBoxEmail.Text = "Email address (optional)" Then
            TextBoxEmail.ForeColor = SystemColors.WindowText
            TextBoxEmail.Clear()
        End If
    End Sub

    Private Sub TextBoxEmail_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEmail.LostFocus
        ' An empty box gets the gray placeholder back, which the GotFocus handler clears again on
        ' the next focus.
        If TextBoxEmail.Text.Length <= 0 Then
            TextBoxEmail.ForeColor = SystemColors.GrayText
            TextBoxEmail.Text = "Email address (optional)"
        End If
    End Sub
End Class
