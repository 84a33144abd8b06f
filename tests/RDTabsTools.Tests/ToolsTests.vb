Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>The Tools and Help menus, the tray menu, the warnings and the crash handler of the main window.</summary>
Public Class ToolsTests

    ''' <summary>
    ''' Settings is the shared default settings object of the program under test, so a value a test
    ''' writes here stays in force for later tests and for every window they open. Some tests
    ''' restore what they change in Finally; others leave it set.
    ''' </summary>
    Private Shared ReadOnly Settings As RDTabs.My.MySettings = RDTabs.My.MySettings.Default
    ''' <summary>
    ''' These flags reach private as well as public instance members. They are used to read a
    ''' message box's string fields and to invoke OnMouseClick and the private crash handler.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    ''' <summary>
    ''' xUnit builds a new instance for each test, so both addresses point at a closed loopback port
    ''' before any window exists. Tests that need a live server overwrite them afterwards.
    ''' </summary>
    Public Sub New()
        ' The update timer of every window asks UpdateURL; no test may reach the address the program names.
        Settings("UpdateURL") = "http://127.0.0.1:1/checkver.aspx"
        ' The crash test later replaces this with the live server's report page.
        Settings("ErrorReportURL") = "http://127.0.0.1:1/ErrorReport.aspx"
    End Sub

    ''' <summary>Starts the stand-in update and error-report server (newest version 2.2.0); gives its address.</summary>
    Private Shared Function StartUpdateServer(ByRef server As Process, ByVal reportFile As String) As String
        ' Binding to port 0 lets the system choose a free port. It is read and then released at
        ' once so that the server process can bind the same number.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        ' The server executable is looked for beside the test assembly, not in the working
        ' directory.
        Dim exe As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(ToolsTests).Assembly.Location), "UpdateServer.exe")
        ' Mono is given the port, the version the server reports, the download address it
        ' advertises (setup.exe on the same port) and the file for received reports. Output is
        ' redirected so that the next line can read it.
        server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & port & " 2.2.0 http://127.0.0.1:" & port & "/setup.exe """ & reportFile & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' This blocks until the server writes its first line, so no request is sent before the
        ' process has started.
        server.StandardOutput.ReadLine()
        ' Callers append a page path to this base: the update test adds rdtabs/checkver.aspx and
        ' the crash test adds ErrorReport.aspx.
        Return "http://127.0.0.1:" & port & "/tech/tools/"
    End Function

    ''' <summary>The text of a message box (Mono draws it, so it is no control).</summary>
    Private Shared Function BoxText(ByVal box As Form) As String
        ' Message-box text is found by joining the caption with the value of each String field
        ' reached by reflection, separated by "|". Assertions therefore use Contains on the
        ' combined text. A field holding Nothing adds an empty segment.
        Return box.Text & "|" & String.Join("|", box.GetType().GetFields(Flags).Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(box))))
    End Function

    ''' <summary>Waits for a message box, gives its text and presses OK.</summary>
    Private Shared Function CloseBox(ByVal w As MainWindow) As String
        ' The text is read before OK is pressed because pressing closes the box.
        Dim box As Form = w.WaitForForm("MessageBoxForm")
        Dim text As String = BoxText(box)
        w.PressAndSettle(box, "OK")
        Return text
    End Function

    ''' <summary>
    ''' Searches the whole control tree of the form and takes the first match. A missing name throws
    ''' from the (0) index instead of returning Nothing, and a control of another type makes the
    ''' cast throw.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function

    <Fact>
    Public Sub F7OpensRemoteComputerInformationOnItsOwnThread()
        Dim unused = SessionFile.Path
        Using w As New MainWindow()
            ' Ui is used here, not UiLater, because the dialog runs on its own thread and the
            ' click returns without waiting for it.
            w.Ui(Sub() w.Form.RemoteComputerInformationToolStripMenuItem.PerformClick())
            Dim d As Form = w.WaitForForm("RemoteComputerInfoDialog")
            ' Mono shows the form before its thread has created the handle that Invoke needs; once it has, the window's
            ' own thread (where WaitFor asks) must Invoke the dialog.
            w.WaitFor(Function() d.InvokeRequired)
            ' Typing, querying and reading the count happen in one Invoke on the dialog's thread,
            ' so the list is read after the query click has been handled. Server ts1 must give two
            ' sessions.
            Assert.Equal(2, CInt(d.Invoke(Function()
                                               Find(Of TextBox)(d, "TextBoxComputer").Text = "ts1"
                                               Find(Of Button)(d, "ButtonQuery").PerformClick()
                                               Return Find(Of ListView)(d, "ListViewSessions").Items.Count
                                           End Function)))
            ' Closing also goes through Invoke because the dialog's controls belong to its thread,
            ' not the window's.
            d.Invoke(Sub() d.Close())
        End Using
    End Sub

    <Fact>
    Public Sub TerminalServicesManagerIsShownOnlyWhenTsadminExists()
        ' A random temp folder with an empty system32 becomes SystemRoot, so the first window
        ' finds no tsadmin.exe.
        Dim root As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Directory.CreateDirectory(IO.Path.Combine(root, "system32"))
        Environment.SetEnvironmentVariable("SystemRoot", root)
        Try
            Using w As New MainWindow()
                Assert.False(w.Ui(Function() w.Form.MicrosoftTerminalServicesManagerToolStripMenuItem.Available))
            End Using
            ' The test builds a second window after writing the file rather than asking the first
            ' one again.
            Dim tsadmin As String = IO.Path.Combine(root, "system32", "tsadmin.exe")
            ' The program is a shell script that touches a marker file, so its launch can be seen.
            ' vbLf keeps Unix line endings in the script.
            File.WriteAllText(tsadmin, "#!/bin/sh" & vbLf & "touch """ & root & "/started""" & vbLf)
            ' Without the execute bit the script could not be started; WaitForExit makes sure
            ' chmod has finished first.
            Process.Start("chmod", "+x """ & tsadmin & """").WaitForExit()
            Using w As New MainWindow()
                Assert.True(w.Ui(Function() w.Form.MicrosoftTerminalServicesManagerToolStripMenuItem.Available))
                w.Ui(Sub() w.Form.MicrosoftTerminalServicesManagerToolStripMenuItem.PerformClick())
                ' Waiting for the marker shows that the menu item actually launched the program,
                ' not merely that it was available.
                w.WaitFor(Function() File.Exists(IO.Path.Combine(root, "started")))
            End Using
        Finally
            ' Removing SystemRoot in Finally keeps later tests away from the temp folder even when
            ' an assertion fails.
            Environment.SetEnvironmentVariable("SystemRoot", Nothing)
        End Try
    End Sub

    <Fact>
    Public Sub CtrlF3OpensTheUpdateDialog()
        ' Mono's WebBrowser has no engine here, so the page never loads; the dialog must open.
        Using w As New MainWindow()
            ' UiLater queues the click without waiting, which leaves the test thread free to look
            ' for the dialog while the click is still being handled.
            w.UiLater(Sub() w.Form.RDTabsUpdateToolStripMenuItem.PerformClick())
            Dim d As Form = w.WaitForForm("CheckForUpdate")
            Assert.Equal("RD Tabs Update", d.Text)
            w.PressAndSettle(d, "Close")
        End Using
    End Sub

    <Fact>
    Public Sub BackgroundCheckShowsTheUpdateButtonWhichFallsBackToTheAddress()
        Dim server As Process = Nothing
        Dim url As String = StartUpdateServer(server, IO.Path.GetTempFileName())
        ' With automatic checks on, a delay of 1 and an old last-check time, the window's update
        ' timer checks on its own shortly after the window opens. The test only waits for the
        ' result.
        Settings("UpdateURL") = url & "rdtabs/checkver.aspx"
        Settings.AutoUpdateCheck = True
        Settings.AutoUpdateDelay = 1
        Settings.Update_LastCheckTimestamp = New Date(2000, 1, 1)
        Try
            Using w As New MainWindow()
                ' The update button appears only after the check has found a newer version. The
                ' server reports 2.2.0 while the About test expects 2.1.0 for the program itself.
                w.WaitFor(Function() w.Form.PictureBoxUpdate.Visible)
                ' The stored address is the setup.exe the server advertised. Replacing the base
                ' path with /setup.exe rebuilds it from the same port.
                Assert.Equal(url.Replace("/tech/tools/", "/setup.exe"), Settings.Update_LastUpdateURL)
                ' The button sits left of the tab-selector icon, clear of the address box, and belongs to the window's
                ' thread, whose message loop takes its clicks.
                w.Ui(Sub()
                         Dim b As PictureBox = w.Form.PictureBoxUpdate
                         Assert.True(b.Right <= w.Form.PictureBoxTabSelector.Left AndAlso Not b.Bounds.IntersectsWith(w.Form.ComboBoxConnectToNewTab.Bounds))
                         ' Hit-testing a point 5 pixels inside the button's corner checks that no
                         ' sibling control covers it.
                         Assert.Same(b, b.Parent.GetChildAtPoint(New Point(b.Left + 5, b.Top + 5)))
                         Assert.False(b.InvokeRequired)
                     End Sub)
                ' With no real mouse, OnMouseClick is invoked by reflection. UiLater is used
                ' because the click opens a message box that waits for OK.
                w.UiLater(Sub() w.Form.PictureBoxUpdate.GetType().GetMethod("OnMouseClick", Flags).Invoke(w.Form.PictureBoxUpdate, {New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)}))
                ' No browser can open here, so the click ends in a box that names the download
                ' address instead.
                Assert.Contains("You can manually download the update at this URL:" & vbNewLine & Settings.Update_LastUpdateURL, CloseBox(w))
            End Using
        Finally
            ' Kill in Finally stops the server even when the window fails. AutoUpdateDelay goes
            ' back to 60, while AutoUpdateCheck and the timestamp stay as this test set them.
            server.Kill()
            Settings.AutoUpdateDelay = 60
        End Try
    End Sub

    <Fact>
    Public Sub ProfileCleanUpUtilityMissingIsReported()
        Using w As New MainWindow()
            w.UiLater(Sub() w.Form.ProfileCleanupUtilityToolStripMenuItem.PerformClick())
            ' No rdprofclean.exe is present in the test setup, so the menu item reports the
            ' failure in a box.
            Assert.Contains("Unable to open the RD Tabs Profile Clean-up Utility (rdprofclean.exe)", CloseBox(w))
        End Using
    End Sub

    <Fact>
    Public Sub OptionsOkSavesAndAppliesCancelDiscards()
        Using w As New MainWindow()
            w.UiLater(Sub() w.Form.OptionsToolStripMenuItem.PerformClick())
            Dim d As Form = w.WaitForForm("Options")
            w.Ui(Sub()
                     ' Both changes apply only when OK is pressed; the checks after PressAndSettle
                     ' confirm they were saved and the tray icon appeared.
                     Find(Of CheckBox)(d, "CheckBoxWarningClosingTab").Checked = False
                     Find(Of CheckBox)(d, "CheckBoxShowIconInTaskTray").Checked = True
                 End Sub)
            w.PressAndSettle(d, "OK")
            Assert.False(Settings.WarnClosingTab)
            w.WaitFor(Function() w.Form.NotifyIconRDTabs.Visible)
            ' The test takes the first user.config anywhere under HOME. This proves the value was
            ' written to disk and not only held in memory, and it relies on there being just one
            ' such file.
            Dim config As String = Directory.GetFiles(Environment.GetEnvironmentVariable("HOME"), "user.config", SearchOption.AllDirectories)(0)
            Assert.Matches("<setting name=""WarnClosingTab"" serializeAs=""String"">\s*<value>False</value>", File.ReadAllText(config))

            w.UiLater(Sub() w.Form.OptionsToolStripMenuItem.PerformClick())
            d = w.WaitForForm("Options")
            ' Ticking the box and then cancelling must leave the saved False untouched.
            w.Ui(Sub() Find(Of CheckBox)(d, "CheckBoxWarningClosingTab").Checked = True)
            w.PressAndSettle(d, "Cancel")
            Assert.False(Settings.WarnClosingTab)
        End Using
    End Sub

    <Fact>
    Public Sub HelpAndWebLinksFallBackToMessageBoxes()
        Using w As New MainWindow()
            w.UiLater(Sub() w.Form.HelpToolStripMenuItem.PerformClick())
            ' The help file cannot be opened here. The box's message has the error text after this
            ' prefix, so only the prefix is matched.
            Assert.Contains("Cannot open RD Tabs Help: ", CloseBox(w))
            w.UiLater(Sub() w.Form.RDTabsForumsTechnicalSupportToolStripMenuItem.PerformClick())
            ' Opening the browser fails, so the box gives the forum address for the user to visit
            ' by hand.
            Assert.Contains("browsing to the following URL: http://forums.contoso.example", CloseBox(w))
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndTabCounts()
        Using w As New MainWindow()
            w.UiLater(Sub() w.Form.AboutRemoteDesktopTabsToolStripMenuItem.PerformClick())
            Dim d As Form = w.WaitForForm("About")
            ' A new window opens with one blank tab and an empty cache, which gives Open Tabs 1
            ' and Cached Tabs 0.
            Assert.Equal("Using RDP Control: Client 6 - Server 2008" & vbNewLine & "Compiled CPU Platform: x64" & vbNewLine & "Open Tabs: 1" & vbNewLine & "Cached Tabs: 0", w.Ui(Function() Find(Of Label)(d, "LabelRDPVersion").Text))
            Assert.Equal("Version 2.1.0", w.Ui(Function() Find(Of Label)(d, "LabelVersion").Text))
            w.PressAndSettle(d, "Close")
        End Using
    End Sub

    <Fact>
    Public Sub ConsoleWindowShowsTheOutput()
        Using w As New MainWindow()
            ' The line is written before the console window opens, so the window must show output
            ' that was already buffered.
            w.Ui(Sub() RDTabs.My.MyProject.Application.ConsoleWriteLine("hello console"))
            w.Ui(Sub() w.Form.ViewConsoleWindowOutputToolStripMenuItem.PerformClick())
            Dim d As Form = w.WaitForForm("ConsoleWindow")
            ' WaitFor allows for the text box being filled after the form appears.
            w.WaitFor(Function() Find(Of TextBox)(d, "TextBoxConsole").Text.Contains("hello console"))
            ' It is left open: its FormClosing disposes it, and Mono may then still paint it, which ends the test process.
        End Using
    End Sub

    <Fact>
    Public Sub TrayMenuShowsTheHiddenWindowAndOpensOptions()
        Using w As New MainWindow()
            ' Minimizing without a taskbar entry hides the window (RDTabs_Resize); bare Xvfb has no window manager to minimize.
            w.Ui(Sub() w.Form.Hide())
            ' The tray menu's Show item must make the hidden window visible again.
            w.Ui(Sub() w.Form.ShowRDTabsToolStripMenuItem.PerformClick())
            Assert.True(w.Ui(Function() w.Form.Visible))
            ' OptionsToolStripMenuItem1 is the Options entry used for the tray menu in this test,
            ' apart from the OptionsToolStripMenuItem used in the options test.
            w.UiLater(Sub() w.Form.OptionsToolStripMenuItem1.PerformClick())
            w.PressAndSettle(w.WaitForForm("Options"), "Cancel")
        End Using
    End Sub

    <Fact>
    Public Sub OldRdpClientAndGatewayWarningsShowOnce()
        Using w As New MainWindow()
            w.UiLater(Sub()
                          ' Setting an old RDP version and starting the detection timer in the
                          ' same queued call lets the timer's tick raise the warning box.
                          RDTabs.My.MyProject.Application.RDPVersion = RDPProp.Enums.RDPVersionType.XP_RDP51
                          w.Form.TimerDetectLatestRDP.Start()
                      End Sub)
            Assert.Contains("Older version of RDP detected", CloseBox(w))
            ' The gateway warning is raised by reading the backing delegate of the active tab
            ' control's TSGatewayDisableWarning event through reflection and invoking it with the
            ' control as sender.
            Dim raise As Action = Sub()
                                      Dim rdp As Object = w.Form.TabManagerMain.ActivePage.RDPRef
                                      CType(rdp.GetType().GetField("TSGatewayDisableWarningEvent", Flags).GetValue(rdp), [Delegate]).DynamicInvoke(rdp, EventArgs.Empty)
                                  End Sub
            w.UiLater(raise)
            Dim d As Form = w.WaitForForm("TSGatewayIsDisabledWarning")
            ' Ticking "do not warn" before OK must turn WarnTSGatewayDisabled off.
            w.Ui(Sub() DirectCast(d, RDTabs.TSGatewayIsDisabledWarning).CheckBoxDoNotWarn.Checked = True)
            w.PressAndSettle(d, "OK")
            Assert.False(Settings.WarnTSGatewayDisabled)
            ' Raised a second time through Ui, which waits for the handler. No dialog may appear,
            ' since the setting is now off.
            w.Ui(raise)
        End Using
    End Sub

    <Fact>
    Public Sub CrashShowsTheReportDialogWhichSendsToTheServer()
        Dim server As Process = Nothing
        Dim reports As String = IO.Path.GetTempFileName()
        ' Crash reports go to the local server, which records what it receives in the reports temp
        ' file.
        Settings("ErrorReportURL") = StartUpdateServer(server, reports) & "ErrorReport.aspx"
        ' ExitApplication starts True, as for a real crash.
        Dim crash As New UnhandledExceptionEventArgs(True, New InvalidOperationException("boom"))
        Try
            Using w As New MainWindow()
                ' The private handler is invoked by reflection with these arguments. UiLater is
                ' used because it shows the report dialog.
                w.UiLater(Sub() GetType(RDTabs.My.MyApplication).GetMethod("MyApplication_UnhandledException", Flags).Invoke(RDTabs.My.MyProject.Application, {Nothing, crash}))
                Dim d As Form = w.WaitForForm("SendReportDialog")
                Assert.Equal("An error has occurred in RDTabs", d.Text)
                ' The exception text includes the installation's ErrorReportGUID in braces.
                Assert.Contains("GUID: {" & Settings.ErrorReportGUID.ToString & "}", w.Ui(Function() Find(Of TextBox)(d, "TextBoxException").Text))
                ' Press rather than PressAndSettle, because the dialog stays open and its status
                ' label changes once sending finishes.
                w.Press(d, "Send Error Report")
                w.WaitFor(Function() Find(Of Label)(d, "LabelSendStatus").Text.StartsWith("Error Report Successfully Transmitted"))
                ' The server wrote the received report to the file, so the exception message must
                ' appear there.
                Assert.Contains("boom", File.ReadAllText(reports))
                Assert.True(crash.ExitApplication)
                ' The handler ends the process once the dialog closes; the test keeps it running.
                crash.ExitApplication = False
                w.PressAndSettle(d, "Close")
            End Using
        Finally
            server.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub OutOfWindowHandlesLowersTheTabLimitAndCarriesOn()
        Using w As New MainWindow()
            w.Ui(Sub()
                     ' With 3 tabs open, a window-handle Win32Exception makes the handler lower
                     ' MaxTabCount instead of ending the program: 3 open gives a limit of 2.
                     RDTabs.My.MyProject.Application.TabCount = 3
                     GetType(RDTabs.My.MyApplication).GetMethod("MyApplication_UnhandledException", Flags).Invoke(RDTabs.My.MyProject.Application, {Nothing, New UnhandledExceptionEventArgs(True, New ComponentModel.Win32Exception("Error creating window handle."))})
                 End Sub)
            ' MaxTabCount is a UInteger, hence the 2UI literal.
            Assert.Equal(2UI, w.Ui(Function() RDTabs.My.MyProject.Application.MaxTabCount))
        End Using
    End Sub

End Class
