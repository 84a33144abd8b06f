' Drives the main window's thumbnail tab selector, its background timers and its tray icon menu.
' Clicking the selector picture toggles the thumbnail chooser: opening it disables the tab manager
' and captures every open page into an off-screen staging form, while closing it reverses that and
' refocuses the active page. A one-shot post-load timer waits for the tab manager, opens the
' default or startup tabs and sets the loaded flag read by IsLoaded. The other timers poll for the
' RDP client version, schedule update checks on a worker thread and fade the escape-key notice.
' Tray menu handlers first restore the window through NotifyIconOpen and then forward to the main
' menu handlers.
Partial Public Class RDTabsMain
    Inherits System.Windows.Forms.Form

    ' Thumbnail Chooser...
    Private Sub PictureBoxTabSelector_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxTabSelector.MouseClick
        ' The click toggles the chooser: a disabled chooser is built and shown, and an enabled one
        ' is closed through ThumbnailChooseMain_DoClose.
        If e.Button = MouseButtons.Left Then
            If (Not Me.ThumbnailChooserMain.Enabled) Then
                Dim staging As New NorveTec.TabSelector.BitBltStagingForm
                Try
                    staging.Show()
                    ' The tab manager stays disabled until ThumbnailChooserMain_Closing re-enables
                    ' it, so tabs cannot be switched while thumbnails are built.
                    Me.TabManagerMain.Enabled = False
                    Me.ThumbnailChooserMain.ThumbnailSize = _
                       New Size( _
                          Convert.ToInt32(My.Settings.TabSelector_ThumbnailWidth), _
                          Convert.ToInt32(My.Settings.TabSelector_ThumbnailHeight))
                    Me.ThumbnailChooserMain.Clear()
                    Me.ThumbnailChooserMain.Enabled = True
                    Me.ThumbnailChooserMain.BringToFront()
                    Me.ThumbnailChooserMain.ShowLoading()
                    Me.ThumbnailChooserMain.Focus()
                    ' Pumps messages so the loading indicator paints before the slow capture loop
                    ' blocks the UI thread.
                    Application.DoEvents()
                    Dim activeKey As NorveTec.TabPanel.Page
                    Dim pageisActive As Boolean
                    For Each rt As NorveTec.TabPanel.Page In Me.TabManagerMain.SortedOpenPagesArray
                        activeKey = rt
                        pageisActive = Me.TabManagerMain.IsThisPageActive(activeKey)

                        ' PrepareForScreenShot stays set only for the time a page is being
                        ' captured and is cleared after either branch.
                        activeKey.PrepareForScreenShot = True
                        ' Each page is briefly moved into the staging form, sized to its page
                        ' group and placed off-screen at -9999,-9999, so the capture has the full
                        ' size without being seen; a page with no parent also has its terminal
                        ' made visible for the capture and hidden again.
                        If (activeKey.Parent Is Nothing) Then
                            staging.Size = activeKey.GetPageGroupSize
                            staging.Location = New Point(-9999, -9999)
                            staging.Refresh()
                            staging.Controls.Add(activeKey)
                            activeKey.TerminalVisibility = True
                            activeKey.Dock = DockStyle.Fill
                            activeKey.BringToFront()
                            staging.Refresh()
                            ThumbnailChooserMain.AddThumbnail( _
                               activeKey, activeKey.CreateGraphics, activeKey.Name, _
                               staging.Width, staging.Height, pageisActive)
                            staging.Controls.Clear()
                            activeKey.TerminalVisibility = False
                        Else

                            ' The parent's layout is suspended while the page is away, and the
                            ' page is re-added, docked to fill and brought to front before
                            ' ResumeLayout, so the parent lays it out once in its original
                            ' position.
                            Dim privParent = activeKey.Parent
                            privParent.SuspendLayout()
                            privParent.Controls.Remove(activeKey)

                            staging.Size = activeKey.GetPageGroupSize
                            staging.Location = New Point(-9999, -9999)
                            staging.Refresh()
                            staging.Controls.Add(activeKey)
                            activeKey.BringToFront()
                            staging.Refresh()
                            ThumbnailChooserMain.AddThumbnail( _
                               activeKey, activeKey.CreateGraphics, activeKey.Name, _
                               staging.Width, staging.Height, pageisActive)
                            staging.Controls.Clear()
                            privParent.Controls.Add(activeKey)
                            activeKey.BringToFront()
                            activeKey.Dock = DockStyle.Fill
                            privParent.ResumeLayout()
                        End If
                        activeKey.PrepareForScreenShot = False
                    Next
                    Me.ThumbnailChooserMain.HideLoading()
                    Me.ThumbnailChooserMain.Focus()
                    ' With auto-select on, the keyboard selection starts on the active tab;
                    ' otherwise, when highlighting is forced, it starts on the first item, and the
                    ' highlight is then turned on.
                    If My.Settings.TabSelector_AutoSelectActiveTab Then
                        ThumbnailChooserMain.SetKeyboardSelectedItemToActiveItem()
                    End If
                    If My.Settings.TabSelector_AlwaysHighlightKeyboardFocus Then
                        If (Not My.Settings.TabSelector_AutoSelectActiveTab) Then
                            Me.ThumbnailChooserMain.SetKeyboardSelectedItemToZerothItem()
                        End If
                        Me.ThumbnailChooserMain.ChangeKeyboardSelectedItemHighlight(True)
                    End If
                Catch
                    ' Rethrows the original exception unchanged; the Finally block still hides and
                    ' closes the staging form.
                    Throw
                Finally
                    ' Hide and Close are tried separately, so a failure in one does not skip the
                    ' other or replace an exception already in flight.
                    Try
                        staging.Hide()
                    Catch
                    End Try
                    Try
                        staging.Close()
                    Catch
                    End Try
                End Try
            Else
                Me.ThumbnailChooseMain_DoClose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores the state changed when the chooser opened: chooser disabled, tab manager enabled,
    ''' raised and focused on its active page.
    ''' </summary>
    Private Sub ThumbnailChooserMain_Closing(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThumbnailChooserMain.Closing
        Me.ThumbnailChooserMain.Enabled = False
        Me.TabManagerMain.Enabled = True
        Me.TabManagerMain.BringToFront()
        Me.TabManagerMain.FocusToActivePage()
    End Sub

    Private Sub ThumbnailChooserMain_ThumbnailClicked(ByVal sender As Object, ByVal e As EventArgs) Handles ThumbnailChooserMain.ThumbnailClicked
        ' Uses exact type checks, so a subclass of ThumbnailItem or Page is ignored.
        If (sender.GetType Is GetType(NorveTec.TabSelector.ThumbnailItem)) Then
            Dim raisera = DirectCast(sender, NorveTec.TabSelector.ThumbnailItem)
            Dim chosenObject = raisera.ObjectReference
            If (chosenObject.GetType Is GetType(NorveTec.TabPanel.Page)) Then
                ' The chooser is closed first so the tab manager is enabled again before the
                ' chosen page takes focus and becomes active.
                Me.ThumbnailChooseMain_DoClose()
                DirectCast(chosenObject, NorveTec.TabPanel.Page).Focus()
                DirectCast(chosenObject, NorveTec.TabPanel.Page).SetMeAsActivePage()
                DirectCast(chosenObject, NorveTec.TabPanel.Page).RaiseSetFocusToMeEvent()
            End If
        End If
    End Sub
    Private Sub ThumbnailChooseMain_DoClose()
        ' Guarded by Enabled so the closing logic runs only once, even when a close is requested
        ' again.
        If (Me.ThumbnailChooserMain.Enabled) Then
            Me.ThumbnailChooserMain.Clear()
            Me.ThumbnailChooserMain_Closing(Me, System.EventArgs.Empty)
        End If
    End Sub


    Private Sub TimerDetectLatestRDP_Tick( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles TimerDetectLatestRDP.Tick

        ' Polls on each tick until a version has been detected, then stops, so the warning appears
        ' at most once.
        If Not My.Application.RDPVersion = RDPProp.Enums.RDPVersionType.None Then
            Me.TimerDetectLatestRDP.Stop()
            ' Any detected version ordered below 5 is treated as outdated.
            If My.Application.RDPVersion < 5 Then
                MessageBox.Show( _
                   "RD Tabs detected that the latest version of Microsoft's Remote Desktop Client is" & _
                   " either not installed or may not be registered correctly on your computer.  Some" & _
                   " RD Tabs features may not be available or may not work correctly as a result!" & _
                   "  To fix this, simply ""repair"" the RD Tabs installation in Add/Remove Programs" & _
                   " (Windows XP) or Programs and Features (Windows Vista).", _
                   "Older version of RDP detected", _
                   MessageBoxButtons.OK, _
                   MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub TimerAutoCheck_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAutoCheck.Tick
        Try
            ' The setting is in hours: 2 becomes 2 * 3600000 = 7200000 ms. A value too large for
            ' an Integer interval (anything over about 596 hours) fails the conversion and falls
            ' back to 43200000 ms, which is 12 hours.
            If My.Settings.AutoUpdateRecheckDelay > 0 Then
                Try
                    Me.TimerAutoCheck.Interval = CType(My.Settings.AutoUpdateRecheckDelay * 3600000, Integer)
                Catch ex As Exception
                    Me.TimerAutoCheck.Interval = 43200000
                End Try
            Else
                ' A delay of zero or less stops further ticks, but the check below still runs once
                ' for this tick.
                Me.TimerAutoCheck.Stop()
            End If
            ' Each tick starts a new lowest-priority thread running AutoCheckThread, so the UI
            ' thread is not blocked; any failure here is swallowed by the outer Catch.
            _autoCheckThread = New Threading.Thread(AddressOf AutoCheckThread)
            _autoCheckThread.Priority = Threading.ThreadPriority.Lowest
            _autoCheckThread.Start()
        Catch

        End Try
    End Sub

    Private Sub TimerHideEscapeNotify_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerHideEscapeNotify.Tick
        ' Restarts itself every 15 ms while the system-key hook flag and the notification setting
        ' are both on, so the label stays visible; once either is off, the label is hidden and
        ' disabled.
        Me.TimerHideEscapeNotify.Stop()
        Me.LabelEscapeNotify.ForeColor = Color.MediumSeaGreen
        If _KEYHOOK_SysKey AndAlso My.Settings.SysKey_ShowNotification Then
            Me.TimerHideEscapeNotify.Interval = 15
            Me.TimerHideEscapeNotify.Start()
        Else
            Me.LabelEscapeNotify.Visible = False
            Me.LabelEscapeNotify.Enabled = False
        End If
    End Sub

    Private Sub TimerPostLoadOptions_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPostLoadOptions.Tick
        ' Stopped first, so the initialization below runs only once.
        Me.TimerPostLoadOptions.Stop()
        Dim timeout As Integer = 0
        ' Collects a breadcrumb trail of completed steps; any failure is rethrown with this trail
        ' in the message and the original error as inner exception.
        Dim sb As New System.Text.StringBuilder
        Try

            sb.AppendLine("TimerPostLoadOptions_Tick: METHOD ENTERED AND TIMER STOPPED.")
            Application.DoEvents()
            sb.AppendLine("TimerPostLoadOptions_Tick: Invoked ""DoEvents"" to make sure other modules are fully initialized.")
            ' Waits for the tab manager for at most 1200 passes of 50 ms each, about 60 seconds,
            ' pumping messages on every pass.
            Do While Me.TabManagerMain Is Nothing AndAlso timeout < 1200
                If timeout = 0 Then
                    sb.AppendLine("TimerPostLoadOptions_Tick: Tab Manager is not yet initialized, re-invoking DoEvents in a loop and pausing timer thread.")
                End If
                Threading.Thread.Sleep(50)
                Application.DoEvents()
                timeout += 1
            Loop
            If Not Me.TabManagerMain Is Nothing Then
                sb.AppendLine("TimerPostLoadOptions_Tick: Tab Manager is initailized.")
            Else
                Throw New Exception("Tab Manager did not initialize after " & CStr(timeout * 25) & "ms.  System may be low on resources.")
            End If

            Me.ThumbnailChooserMain.Enabled = False
            sb.AppendLine("TimerPostLoadOptions_Tick: Thumbnail Chooser initialized.")
            Me.TabManagerMain.Enabled = True
            Me.TabManagerMain.BringToFront()

            sb.AppendLine("TimerPostLoadOptions_Tick: Tab control moved to front of z-order.")

            If My.Settings.WindowFullScreen Then
                sb.AppendLine("TimerPostLoadOptions_Tick: Attempting to enter full screen mode.")
                Me.FullScreen(True)
                sb.AppendLine("TimerPostLoadOptions_Tick: Entered full screen mode.")
            End If
            sb.AppendLine("TimerPostLoadOptions_Tick: Default full screen mode selected.")

            If Not Me.DesignMode Then
                ' A fresh root tab is created only when the default-connection list exists and is
                ' empty; otherwise the loop below opens one tab per stored connection.
                If Not _defaultConnections Is Nothing _
                    AndAlso _defaultConnections.Count <= 0 Then
                    Me.TabManagerMain.CreateTabAtRoot()
                    sb.AppendLine("TimerPostLoadOptions_Tick: Design mode not enabled; default tab created.")
                Else
                    sb.AppendLine("TimerPostLoadOptions_Tick: Design mode not enabled; tabs buffered for open-on-start.")
                End If
            Else
                sb.AppendLine("TimerPostLoadOptions_Tick: DESIGN MODE DETECTED: No default tab created.")
            End If
            Dim incr As Integer = 0
            Dim rdp As RDPProp.RDPConnectionProperties
            For Each rdp In _defaultConnections
                incr += 1

                ' Whether each default connection also starts connecting is decided by
                ' _autoStartDefaultConnections.
                Me.TabManagerMain.CreateTab(Nothing, True, _
                    rdp, _autoStartDefaultConnections, False, False)
                sb.AppendLine("TimerPostLoadOptions_Tick: Opening default connection (" & incr.ToString & ").")
            Next
            sb.AppendLine("TimerPostLoadOptions_Tick: Finished opening default connections (if any).")
            ' Calls the Tabs menu's opening handler directly so the menu is filled before the user
            ' first opens it.
            TabsToolStripMenuItem_DropDownOpening(Me, System.EventArgs.Empty)
            sb.AppendLine("TimerPostLoadOptions_Tick: Finished pre-populating ""tabs"" menu.")
            Me.Activate()
            sb.AppendLine("TimerPostLoadOptions_Tick: Activated main form to bring it into view.")
            Me.Focus()

            sb.AppendLine("TimerPostLoadOptions_Tick: Set input focus to main form.")
            ' Set only after all tabs are created, so IsLoaded reports true only once startup has
            ' finished.
            _isLoaded = True
            sb.AppendLine("TimerPostLoadOptions_Tick: Loading flag set.")
            If _showConsoleAfterLoading Then
                sb.AppendLine("TimerPostLoadOptions_Tick: Showing console window after loading.")
                Me.ShowConsoleWindow()
            Else
                sb.AppendLine("TimerPostLoadOptions_Tick: Console window will not be shown.")
            End If
            sb.AppendLine("TimerPostLoadOptions_Tick: Finished initialization.")
        Catch ex As Exception
            Throw New Exception("-- Execution Breadcrumb (See Inner Exception for original error) --" & _
                vbCrLf & sb.ToString, ex)
        End Try
    End Sub

    Private Sub RemoteComputerInformationToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteComputerInformationToolStripMenuItem1.Click
        Me.NotifyIconOpen()
        Me.RemoteComputerInformationToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub OptionsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem1.Click
        Me.NotifyIconOpen()
        Me.OptionsToolStripMenuItem_Click(sender, e)
    End Sub

    Private Sub ShowRDTabsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowRDTabsToolStripMenuItem.Click
        Me.NotifyIconOpen()
    End Sub

    Private Sub NotifyIconRDTabs_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIconRDTabs.MouseDoubleClick
        Me.NotifyIconOpen()
    End Sub

    ''' <summary>
    ''' Restores the window state from settings only when the window is minimized, and re-enters
    ''' full screen when the form is borderless.
    ''' </summary>
    Public Sub NotifyIconOpen()
        Me.Show()
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = My.Settings.WindowState
            If Me.FormBorderStyle = FormBorderStyle.None Then
                Me.FullScreen(True)
            End If
        End If
        Me.Activate()
    End Sub

    Private Sub ExitRDTabsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitRDTabsToolStripMenuItem.Click
        ' The window is restored before the application exits.
        Me.NotifyIconOpen()
        System.Windows.Forms.Application.Exit()
    End Sub

    Public ReadOnly Property NumberOfCachedTabs() As Integer
        Get
            ' Returns -1 when the tab manager cannot answer, for example before it exists.
            Try
                Return Me.TabManagerMain.NumberOfCachedTabs
            Catch
            End Try
            Return -1
        End Get
    End Property
    Public ReadOnly Property NumberOfOpenTabs() As Integer
        Get
            Try
                Return Me.TabManagerMain.NumberOfOpenTabs
            Catch
            End Try
            Return -1
        End Get
    End Property

    Public ReadOnly Property IsLoaded() As Boolean
        Get
            Return _isLoaded
        End Get
    End Property

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = &H1C Then    'WM_ACTIVATEAPP
            ' For WM_ACTIVATEAPP a non-zero WParam means the application is being activated, so
            ' the input hooks run only while the application is active and only after loading has
            ' finished.
            _appActive = Not (m.WParam.ToInt32 = 0)
            If Not _inputHook Is Nothing _
                AndAlso My.Application.FinishedLoading Then
                If _appActive Then
                    Me._inputHook.Start(My.Settings.EnableMouseHook, My.Settings.EnableKeyboardHook)
                Else
                    Me._inputHook.Stop(True, True, False)
                End If
            End If
        End If
        ' Every message, including WM_ACTIVATEAPP, still reaches the base form handler.
        MyBase.WndProc(m)
    End Sub

    Private Delegate Sub EnableAndVisibleUpdateButtonDelegate()
    Public Delegate Sub StartNewTabsFromCommandLineOnMainThreadDelegate(ByVal cmdline As System.Collections.ObjectModel.ReadOnlyCollection(Of String))


End Class
