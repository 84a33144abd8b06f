' Handles the main form's menu commands, the full-screen picture-box buttons and the keys and
' wheel events raised by _inputHook. Menu handlers mostly check for an active page and then
' forward to TabManagerMain or its page groups, or start an external program through the shell.
' The Tabs menu is rebuilt from the open pages each time the menu strip activates or that dropdown
' opens. Shortcuts work in two stages: a configured first key arms _KEYHOOK_SysKey, a following
' key chooses the action, and releasing the first key disarms it. _SuppressDoubleShortcutClick,
' TimerSuppressDoubleKeypress and LabelEscapeNotify are shared between the key path and the click
' handlers.
Imports System.Threading
Imports System.ComponentModel

Partial Public Class RDTabsMain
    Inherits System.Windows.Forms.Form

    ' Tells me when RD Tabs is the focused application

    ' Images used by the "Hide menu" icons in full screen mode


    Private Sub AboutRemoteDesktopTabsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutRemoteDesktopTabsToolStripMenuItem.Click
        ' The About dialog is built from a readable label for My.Application.RDPVersion plus the
        ' cached and open tab counts.
        Dim ShowAboutDialog As About

        Dim RDPVerStr As String = ""
        ' Each known RDPVersionType gets a fixed label, and any other value shows "Unknown".
        Select Case My.Application.RDPVersion
            Case RDPProp.Enums.RDPVersionType.Server2008_RDP6
                RDPVerStr = "Client 6 - Server 2008"
            Case RDPProp.Enums.RDPVersionType.Vista_RDP5
                RDPVerStr = "Client 5 - Vista"
            Case RDPProp.Enums.RDPVersionType.Server2003_RDP52
                RDPVerStr = "Client 4 - Server 2003 SP2"
            Case RDPProp.Enums.RDPVersionType.XP_RDP51
                RDPVerStr = "Client 3 - XP"
            Case RDPProp.Enums.RDPVersionType.Win2000_RDP5
                RDPVerStr = "Client 2 - 2000 Server"
            Case Else
                RDPVerStr = "Unknown"
        End Select

        ShowAboutDialog = New About(RDPVerStr, Me.NumberOfCachedTabs, Me.NumberOfOpenTabs)
        ShowAboutDialog.ShowDialog()
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' the dialog returns.
        ShowAboutDialog.Dispose()
    End Sub

    Private Sub FullScreenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FullScreenToolStripMenuItem.Click
        ' The F11 shortcut path sets _SuppressDoubleShortcutClick, toggles full screen itself and
        ' starts TimerSuppressDoubleKeypress. While the flag stays set, this handler does nothing,
        ' so one keystroke cannot toggle twice.
        If Not _SuppressDoubleShortcutClick Then
            ' A Sizable border is read as windowed mode. Any other border style is treated as full
            ' screen, so the toggle leaves it.
            If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable Then
                Me.FullScreen(True)
            Else
                Me.FullScreen(False)
            End If
        End If
    End Sub

    Private Sub CloseActiveTabToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseActiveTabToolStripMenuItem1.Click
        ' Nothing happens when no page is active or the active page has no RDPRef.
        If Not TabManagerMain.ActivePage Is Nothing Then
            If Not TabManagerMain.ActivePage.RDPRef Is Nothing Then
                TabManagerMain.ActivePage.RDPRef.CallClose()
            End If
        End If

    End Sub

    Private Sub HelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem.Click
        Try
            ' The help file is expected in the executable's folder and is opened through its shell
            ' file association. A missing file or a missing association ends in the message box
            ' below.
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\RDTabsHelp.chm")
        Catch ex As Exception
            MessageBox.Show("Cannot open RD Tabs Help: " & ex.Message, "RD Tabs Help", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub MenuStripTop_MenuActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuStripTop.MenuActivate
        ' The rebuild also runs when the menu strip activates, not only when the Tabs dropdown
        ' opens. Running it twice is harmless because it clears the list before adding.
        Call TabsToolStripMenuItem_DropDownOpening(sender, e)
    End Sub

    Private Sub TabsToolStripMenuItem_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabsToolStripMenuItem.DropDownOpening
        Dim Item As ToolStripItem
        Dim TPMenuItem As ToolStripMenuItemWithPageRef
        Dim ALPage As NorveTec.TabPanel.Page

        ' Click handlers are detached from the old page items before Clear, so each rebuild adds
        ' one handler per new item and none pile up. The type test is an exact match, so
        ' subclasses of ToolStripMenuItemWithPageRef are not detached here.
        For Each Item In TabsToolStripMenuItem.DropDownItems
            If Item.GetType Is GetType(ToolStripMenuItemWithPageRef) Then
                RemoveHandler Item.Click, AddressOf MenuItemIn_TabsToolStripMenuItem_Click
            End If
        Next
        ' Clear removes every dropdown item, not only page items, so this menu holds nothing
        ' except what the loop below adds.
        TabsToolStripMenuItem.DropDownItems.Clear()

        ' One item is added per open page, in SortedOpenPagesArray order. With no open pages the
        ' dropdown stays empty.
        For Each ALPage In TabManagerMain.SortedOpenPagesArray
            TPMenuItem = New ToolStripMenuItemWithPageRef
            TPMenuItem.Text = ALPage.Name
            TPMenuItem.PageRef = ALPage


            ' Only the active page is shown in bold. If both bold attempts fail, the last fallback
            ' is regular monospace, so the marking can be lost but the item is still added.
            If TabManagerMain.IsThisPageActive(ALPage) Then
                ' The Font constructor throws ArgumentException when the family lacks the
                ' requested style. The fallbacks try bold GenericSansSerif at the current size, then
                ' GenericMonospace at the current size.
                Try
                    TPMenuItem.Font = New Drawing.Font(TPMenuItem.Font, Drawing.FontStyle.Bold)
                Catch ex As ArgumentException
                    Try
                        TPMenuItem.Font = New Drawing.Font(FontFamily.GenericSansSerif, TPMenuItem.Font.SizeInPoints, Drawing.FontStyle.Bold)
                    Catch ex2 As ArgumentException
                        TPMenuItem.Font = New Drawing.Font(FontFamily.GenericMonospace, TPMenuItem.Font.SizeInPoints)
                    End Try
                End Try
            End If

            ' Handlers are attached by hand, not through Handles, so the RemoveHandler loop above
            ' can find and detach them at the next rebuild.
            AddHandler TPMenuItem.Click, AddressOf MenuItemIn_TabsToolStripMenuItem_Click

            TabsToolStripMenuItem.DropDownItems.Add(TPMenuItem)
        Next
    End Sub


    Private Sub MenuItemIn_TabsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabsToolStripMenuItem.Click
        ' This method also handles TabsToolStripMenuItem.Click. Clicking the Tabs header itself
        ' passes a plain ToolStripMenuItem, which fails this type check and exits.
        If Not sender.GetType Is GetType(ToolStripMenuItemWithPageRef) Then Exit Sub
        If DirectCast(sender, ToolStripMenuItemWithPageRef).PageRef Is Nothing Then Exit Sub

        ' The thumbnail view is closed before the switch so it does not stay over the newly chosen
        ' page.
        Me.ThumbnailChooseMain_DoClose()

        ' The order is to give the page control focus, mark it active in the tab manager, and then
        ' raise its focus event.
        DirectCast(sender, ToolStripMenuItemWithPageRef).PageRef.Focus()
        DirectCast(sender, ToolStripMenuItemWithPageRef).PageRef.SetMeAsActivePage()
        DirectCast(sender, ToolStripMenuItemWithPageRef).PageRef.RaiseSetFocusToMeEvent()
    End Sub

    Private Sub RemoteComputerInformationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoteComputerInformationToolStripMenuItem.Click
        Dim InfoThreadLaunch As Thread
        ' ShowDialog on this new thread blocks only that thread, so the main window keeps handling
        ' input while the dialog is open.
        InfoThreadLaunch = New Thread(AddressOf ThreadRemoteComputerInfoLaunch)
        InfoThreadLaunch.Start()
    End Sub

    Private Sub ThreadRemoteComputerInfoLaunch()
        Dim RemoteComputerInfoLaunch As NorveTec.RemoteComputerInfo.RemoteComputerInfoDialog
        RemoteComputerInfoLaunch = New NorveTec.RemoteComputerInfo.RemoteComputerInfoDialog()
        RemoteComputerInfoLaunch.ShowDialog()
    End Sub

    Private Sub CloseAllTabsAndTabPanesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseAllTabsAndTabPanesToolStripMenuItem.Click
        Me.TabManagerMain.CloseAllTabs()
    End Sub

    Private Sub InNewPaneToTheRightToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InNewPaneToTheRightToolStripMenuItem.Click
        ' Each of the four "new pane" handlers needs an active page that belongs to a page group.
        ' The new tab and pane are placed next to that group, and Nothing is passed on as the
        ' argument.
        Dim ParentPG As NorveTec.TabPanel.PageGroup
        If Not TabManagerMain.ActivePage Is Nothing Then
            If Not TabManagerMain.ActivePage.MyParentPageGroup Is Nothing Then
                ParentPG = TabManagerMain.ActivePage.MyParentPageGroup
                ParentPG.NewTabAndPaneToTheRight(Nothing)
            End If
        End If
    End Sub

    Private Sub InNewPaneToTheLeftToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InNewPaneToTheLeftToolStripMenuItem.Click
        Dim ParentPG As NorveTec.TabPanel.PageGroup
        If Not TabManagerMain.ActivePage Is Nothing Then
            If Not TabManagerMain.ActivePage.MyParentPageGroup Is Nothing Then
                ParentPG = TabManagerMain.ActivePage.MyParentPageGroup
                ParentPG.NewTabAndPaneToTheLeft(Nothing)
            End If
        End If

    End Sub

    Private Sub InNewPaneAboveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InNewPaneAboveToolStripMenuItem.Click
        Dim ParentPG As NorveTec.TabPanel.PageGroup
        If Not TabManagerMain.ActivePage Is Nothing Then
            If Not TabManagerMain.ActivePage.MyParentPageGroup Is Nothing Then
                ParentPG = TabManagerMain.ActivePage.MyParentPageGroup
                ParentPG.NewTabAndPaneAbove(Nothing)
            End If
        End If
    End Sub

    Private Sub InNewPaneBelowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InNewPaneBelowToolStripMenuItem.Click
        Dim ParentPG As NorveTec.TabPanel.PageGroup
        If Not TabManagerMain.ActivePage Is Nothing Then
            If Not TabManagerMain.ActivePage.MyParentPageGroup Is Nothing Then
                ParentPG = TabManagerMain.ActivePage.MyParentPageGroup
                ParentPG.NewTabAndPaneBelow(Nothing)
            End If
        End If
    End Sub

    Private Sub DetachedFloatingToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DetachedFloatingToolStripMenuItem.Click
        ' A new floating tab is created without checking for an active page.
        TabManagerMain.CreateNewFloatingTab(Nothing, False, True)
    End Sub


    Private Sub ProfileCleanupUtilityToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProfileCleanupUtilityToolStripMenuItem.Click
        ' The utility is first looked for next to the executable, then at a fixed install path
        ' under Program Files. The bare Catch blocks treat any failure, including a missing file,
        ' as a cue to try the next location.
        Try
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\rdprofclean.exe")
        Catch
            Try
                System.Diagnostics.Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\NorveTec\RD Tabs\rdprofclean.exe")
            Catch
                MessageBox.Show("Unable to open the RD Tabs Profile Clean-up Utility (rdprofclean.exe)", "Unable to open", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Try

    End Sub

    Private Sub MicrosoftTerminalServicesManagerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MicrosoftTerminalServicesManagerToolStripMenuItem.Click
        Dim TerminalServicesProcess As Process

        TerminalServicesProcess = New Process()

        ' The tool is located through the SystemRoot environment variable, not a hard-coded drive
        ' letter.
        TerminalServicesProcess.StartInfo.FileName = Environment.GetEnvironmentVariable("SystemRoot") & "\system32\tsadmin.exe"
        ' The "runas" verb asks Windows for elevation. The Win32Exception raised when the user
        ' declines the elevation prompt (ERROR_CANCELLED) is caught first and shown to no one.
        ' Every other failure is reported.
        TerminalServicesProcess.StartInfo.Verb = "runas"
        Try
            TerminalServicesProcess.Start()
        Catch ex As Win32Exception When ex.NativeErrorCode = 1223
        Catch ex As Exception
            MessageBox.Show("Cannot start Terminal Services Manager.  Details: " & ex.Message, "RD Tabs", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Picturebox events
    Private Sub PictureBoxFullScreen_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFullScreen.MouseClick
        ' This uses the same windowed/full-screen test as the menu item but has no suppression
        ' check. The F11 key path calls it directly with a synthetic left-button event.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable Then
                Me.FullScreen(True)
            Else
                Me.FullScreen(False)
            End If
        End If
    End Sub

    Private Sub PictureBoxFullScreen_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxFullScreen.MouseEnter
        ' Every picture-box button follows the same image cycle: light on enter, normal on leave,
        ' dark on left-button down, and normal on left-button up.
        Me.PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen_light
    End Sub

    Private Sub PictureBoxFullScreen_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxFullScreen.MouseLeave
        Me.PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen
    End Sub

    Private Sub PictureBoxFullScreen_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFullScreen.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen_dark
        End If
    End Sub

    Private Sub PictureBoxFullScreen_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFullScreen.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen
        End If
    End Sub


    Private Sub PictureBoxFSExitRDTabs_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSExitRDTabs.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Close takes the normal form-closing path, as if the window had been closed from its
            ' own frame.
            Me.Close()
        End If
    End Sub

    Private Sub PictureBoxFSExitRDTabs_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxFSExitRDTabs.MouseEnter
        Me.PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit_light
    End Sub

    Private Sub PictureBoxExitRDTabs_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxFSExitRDTabs.MouseLeave
        Me.PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit
    End Sub

    Private Sub PictureBoxExitRDTabs_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSExitRDTabs.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit_dark
        End If
    End Sub

    Private Sub PictureBoxExitRDTabs_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSExitRDTabs.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit
        End If
    End Sub

    Private Sub PictureBoxFSMinimize_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSMinimize.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Minimizing changes only WindowState, so the full-screen border style is still in
            ' place when the window is restored.
            Me.WindowState = FormWindowState.Minimized
        End If
    End Sub

    Private Sub PictureBoxFSMinimize_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxFSMinimize.MouseEnter
        Me.PictureBoxFSMinimize.Image = My.Resources.FS_Minimize_light
    End Sub

    Private Sub PictureBoxFSMinimize_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxFSMinimize.MouseLeave
        Me.PictureBoxFSMinimize.Image = My.Resources.FS_Minimize
    End Sub

    Private Sub PictureBoxFSMinimize_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSMinimize.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.PictureBoxFSMinimize.Image = My.Resources.FS_Minimize_dark
        End If
    End Sub

    Private Sub PictureBoxFSMinimize_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSMinimize.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.PictureBoxFSMinimize.Image = My.Resources.FS_Minimize
        End If
    End Sub

    Private Sub PictureBoxFSHideMenuBar_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSHideMenuBar.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' _isMenuHidden decides the direction. The new sticky state is written to
            ' My.Settings.FullScreenHideMenuBar, so the preference is kept, but this handler does
            ' not call Save.
            If _isMenuHidden Then
                ' Show menu
                StickyHideMenuBar(False)
                My.Settings.FullScreenHideMenuBar = False
            Else
                ' Hide menu
                StickyHideMenuBar(True)
                My.Settings.FullScreenHideMenuBar = True
            End If
        End If
    End Sub

    Private Sub PictureBoxFSHideMenuBar_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxFSHideMenuBar.MouseEnter
        ' Unlike the other buttons, the hide-menu button takes its images from form fields instead
        ' of My.Resources.
        Me.PictureBoxFSHideMenuBar.Image = Me._collapse_light
    End Sub

    Private Sub PictureBoxFSHideMenuBar_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxFSHideMenuBar.MouseLeave
        Me.PictureBoxFSHideMenuBar.Image = Me._collapse_normal
    End Sub

    Private Sub PictureBoxFSHideMenuBar_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSHideMenuBar.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.PictureBoxFSHideMenuBar.Image = Me._collapse_dark
        End If
    End Sub

    Private Sub PictureBoxFSHideMenuBar_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSHideMenuBar.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.PictureBoxFSHideMenuBar.Image = Me._collapse_normal
        End If
    End Sub

    Private Sub PictureBoxUpdate_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxUpdate.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Try
                ' The address from the last update check is opened through the shell. If that
                ' fails, the same address is printed in the message so it can be copied by hand.
                System.Diagnostics.Process.Start(My.Settings.Update_LastUpdateURL)
            Catch ex As Exception
                MessageBox.Show("Unable to download the new version of RD Tabs.  Error is: " & ex.Message & vbNewLine & vbNewLine & "You can manually download the update at this URL:" & vbNewLine & My.Settings.Update_LastUpdateURL)
            End Try
        End If
    End Sub

    Private Sub PictureBoxUpdate_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxUpdate.MouseEnter
        Me.PictureBoxUpdate.Image = My.Resources.Update_light
    End Sub

    Private Sub PictureBoxUpdate_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBoxUpdate.MouseLeave
        Me.PictureBoxUpdate.Image = My.Resources.Update
    End Sub

    Private Sub PictureBoxUpdate_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxUpdate.MouseDown
        ' Only the left button switches to the pressed image, matching the click handler, which
        ' reacts only to the left button.
        If e.Button = Windows.Forms.MouseButtons.Left Then Me.PictureBoxUpdate.Image = My.Resources.Update_dark
    End Sub

    Private Sub PictureBoxUpdate_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxUpdate.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then Me.PictureBoxUpdate.Image = My.Resources.Update
    End Sub

    ' Thumbnail navigator (PictureBoxTabSelector)
    Private Sub PictureBoxTabSelector_MouseEnter(sender As Object, e As EventArgs) Handles PictureBoxTabSelector.MouseEnter
        ' The thumbnail navigator button follows the same light, dark and normal image cycle as
        ' the other picture boxes.
        Me.PictureBoxTabSelector.Image = My.Resources.ThumbnailView_light
    End Sub

    Private Sub PictureBoxTabSelector_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBoxTabSelector.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then Me.PictureBoxTabSelector.Image = My.Resources.ThumbnailView_dark
    End Sub

    Private Sub PictureBoxTabSelector_MouseLeave(sender As Object, e As EventArgs) Handles PictureBoxTabSelector.MouseLeave
        Me.PictureBoxTabSelector.Image = My.Resources.ThumbnailView
    End Sub

    Private Sub PictureBoxTabSelector_MouseUp(sender As Object, e As MouseEventArgs) Handles PictureBoxTabSelector.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then Me.PictureBoxTabSelector.Image = My.Resources.ThumbnailView
    End Sub


    ' ***************************** Keyboard shortcuts *****************************

    Private Sub InputHook_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _inputHook.KeyDown
        ' No key is acted on unless _appActive is set.
        If Not _appActive Then Exit Sub

        ' When system keys are turned off in settings, the else branch only disarms
        ' _KEYHOOK_SysKey and leaves every key alone.
        If My.Settings.SysKey_UseSysKeys Then

            ' KeyData holds both the key code and the modifier flags, so the configured first key
            ' matches only with exactly its own modifiers held.
            If e.KeyData = My.Settings.SysKey_FirstKey Then
                If My.Settings.SysKey_ShowNotification Then
                    ' The green label marks the armed state. ShowSysKeyNotification turns it black
                    ' once a command key has been accepted.
                    Me.LabelEscapeNotify.ForeColor = Color.MediumSeaGreen
                    Me.LabelEscapeNotify.Visible = True
                    Me.LabelEscapeNotify.Enabled = True
                    Me.LabelEscapeNotify.BringToFront()
                End If
                Me._KEYHOOK_SysKey = True

                Me._KEYHOOK_KeyDown = True ' Used to suppress further keypresses and keyup
                ' This is reset on every arm so that InputHook_KeyUp can tell whether a command
                ' key came before the first key was released.
                Me._KEYHOOK_SubsequentKeyPress = False

                ' The first key is marked handled and its keypress is suppressed, so it is not
                ' typed anywhere.
                e.Handled = True
                e.SuppressKeyPress = True

                ' Set focus to the parent form, so that any other keystrokes don't get sent
                If Not TabManagerMain.ActivePage Is Nothing AndAlso _
                    Not TabManagerMain.ActivePage.RDPRef Is Nothing AndAlso _
                    TabManagerMain.ActivePage.RDPRef.IsConnected Then _
                    Me.PictureBoxFullScreen.Focus()

            ElseIf _KEYHOOK_SysKey Then

                ' Any key that arrives while armed counts as a follow-up, even one that matches no
                ' case below.
                _KEYHOOK_SubsequentKeyPress = True

                ' Cases compare the full KeyData, so Shift+T does not match Keys.T and falls to
                ' Case Else. T, F2, F8, F9, minus, plus, page up or down, the brackets, OemPipe
                ' and Insert disarm after running. F10, F11, F12, slash and PrintScreen leave the
                ' key armed, so another command can follow while the first key is still held.
                Select Case e.KeyData
                    Case Windows.Forms.Keys.T
                        e.Handled = True
                        ' The T command closes the thumbnail view and returns keyboard focus to
                        ' the active page.
                        ShowSysKeyNotification()
                        _KEYHOOK_SysKey = False
                        Me.ThumbnailChooseMain_DoClose()
                        TabManagerMain.FocusToActivePage()

                    Case Windows.Forms.Keys.F2
                        e.Handled = True
                        ShowSysKeyNotification()
                        _KEYHOOK_SysKey = False
                        Dim FormReference As Options
                        ' The Options form is created here and asked to show the current
                        ' system-key assignments.
                        FormReference = New Options()
                        FormReference.ShowCurrentSysKeys()

                    Case Windows.Forms.Keys.F8 ' Disconnect from within app
                        e.Handled = True
                        ShowSysKeyNotification()
                        _KEYHOOK_SysKey = False
                        ' The disconnect runs only when there is an active page that has an
                        ' RDPRef.
                        If Not TabManagerMain.ActivePage Is Nothing AndAlso Not TabManagerMain.ActivePage.RDPRef Is Nothing Then TabManagerMain.ActivePage.RDPRef.CallDisconnect()

                    Case Windows.Forms.Keys.F9
                        ' The suppression flag is set before the toggle so the full-screen menu
                        ' handler ignores this keystroke. The Enabled property of
                        ' ThumbnailChooserMain is used as the open or closed state.
                        _SuppressDoubleShortcutClick = True
                        _KEYHOOK_SysKey = False
                        e.Handled = True
                        ShowSysKeyNotification()
                        If Me.ThumbnailChooserMain.Enabled Then
                            Me.ThumbnailChooseMain_DoClose()
                        Else
                            ' Opening reuses the button's click handler with a synthetic left
                            ' click at 0,0, so the keyboard and the mouse follow the same path.
                            Call Me.PictureBoxTabSelector_MouseClick(Me, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 0, 0, 0, 0))
                        End If
                        ' The timer starts only after the toggle has finished.
                        Me.TimerSuppressDoubleKeypress.Start()


                    Case Windows.Forms.Keys.F10
                        e.Handled = True
                        ShowSysKeyNotification()
                        ' The menu strip is selected first, and then its Connection item, so the
                        ' arrow keys can move through the menus from there.
                        Me.MenuStripTop.Select()
                        Me.ToolStripMenuItemConnectionTopLevel.Select()

                    Case Windows.Forms.Keys.F11
                        _SuppressDoubleShortcutClick = True
                        e.Handled = True
                        ShowSysKeyNotification()

                        ' This is the same toggle the mouse path uses. Focus is handed back to the
                        ' active page afterward.
                        Call Me.PictureBoxFullScreen_MouseClick(Me, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 0, 0, 0, 0))
                        Me.TimerSuppressDoubleKeypress.Start()

                        TabManagerMain.FocusToActivePage()


                    Case Windows.Forms.Keys.F12
                        e.Handled = True
                        ShowSysKeyNotification()
                        ' This reverses the sticky hide state but, unlike the picture-box click,
                        ' does not write FullScreenHideMenuBar.
                        StickyHideMenuBar(Not _isMenuHidden)
                        TabManagerMain.FocusToActivePage()

                    ' Both the numeric-keypad keys and the main-row keys map to the same tab
                    ' movement.
                    Case Windows.Forms.Keys.Subtract, Windows.Forms.Keys.OemMinus
                        e.Handled = True ' Suppress the keypress
                        ShowSysKeyNotification()
                        _KEYHOOK_SysKey = False
                        TabManagerMain.MoveToPreviousTab()

                    Case Windows.Forms.Keys.Add, Windows.Forms.Keys.Oemplus
                        e.Handled = True ' Suppress the keypress
                        ShowSysKeyNotification()
                        _KEYHOOK_SysKey = False
                        TabManagerMain.MoveToNextTab()

                    ' Keys.Prior has the same value as PageUp, and Keys.Next the same as PageDown,
                    ' so each pair works as one label.
                    Case Windows.Forms.Keys.PageUp, Windows.Forms.Keys.Prior
                        e.Handled = True ' Suppress the keypress
                        ShowSysKeyNotification()
                        _KEYHOOK_SysKey = False
                        TabManagerMain.MoveToPreviousTabPane()

                    Case Windows.Forms.Keys.PageDown, Windows.Forms.Keys.Next
                        e.Handled = True ' Suppress the keypress
                        ShowSysKeyNotification()
                        _KEYHOOK_SysKey = False
                        TabManagerMain.MoveToNextTabPane()

                    ' The bracket keys cycle through floating tabs, not tabs docked in panes.
                    Case Windows.Forms.Keys.OemOpenBrackets
                        e.Handled = True ' Suppress the keypress
                        ShowSysKeyNotification()
                        _KEYHOOK_SysKey = False
                        TabManagerMain.MoveToPreviousFloatingTab()

                    Case Windows.Forms.Keys.OemCloseBrackets
                        e.Handled = True ' Suppress the keypress
                        ShowSysKeyNotification()
                        _KEYHOOK_SysKey = False
                        TabManagerMain.MoveToNextFloatingTab()

                    Case Windows.Forms.Keys.OemQuestion, Windows.Forms.Keys.Divide
                        e.Handled = True ' Suppress the keypress
                        ShowSysKeyNotification()
                        ' The system key stays armed, so slash can be pressed again to toggle back
                        ' without re-arming.
                        TabManagerMain.ToggleDetachedDocked()

                    Case Windows.Forms.Keys.OemPipe
                        e.Handled = True ' Suppress the keypress
                        ShowSysKeyNotification()
                        _KEYHOOK_SysKey = False
                        ' The menu strip takes focus before the tab context menu opens.
                        Me.MenuStripTop.Select()
                        TabManagerMain.OpenActiveTabContextMenu()

                    Case Windows.Forms.Keys.Insert
                        e.Handled = True ' Suppress the keypress
                        ShowSysKeyNotification()
                        _KEYHOOK_SysKey = False
                        Me.MenuStripTop.Select()
                        TabManagerMain.OpenActiveTabPaneContextMenu()

                    Case Windows.Forms.Keys.PrintScreen
                        e.Handled = True ' Suppress the keypress
                        ShowSysKeyNotification()
                        ' After the capture, focus goes back to the active page.
                        TabManagerMain.CaptureActiveTabScreenToClipboard()
                        TabManagerMain.FocusToActivePage()

                    Case Else
                        ' An unrecognized key disarms and hides the label at once. e.Handled stays
                        ' False, so that key is neither suppressed nor followed by the thumbnail
                        ' close below.
                        _KEYHOOK_SysKey = False
                        LabelEscapeNotify.Visible = False
                        LabelEscapeNotify.Enabled = False

                End Select

                ' Every handled command suppresses its keypress and closes the thumbnail view. F9
                ' is left out because the F9 case has just opened or closed that view, and closing
                ' it here would undo an open.
                If e.Handled Then
                    ' Prevent further key presses
                    e.SuppressKeyPress = True

                    ' Close thumbnail view
                    If e.KeyData <> Windows.Forms.Keys.F9 Then Me.ThumbnailChooseMain_DoClose()

                End If

            End If
        Else
            ' Disabled system keys
            _KEYHOOK_SysKey = False
        End If
    End Sub

    Private Sub ShowSysKeyNotification()
        ' Stopping the timer before setting Interval restarts the countdown. For example, with
        ' SysKey_HideDelay at 3000, two commands pressed one second apart hide the label 3000 ms
        ' after the second.
        If My.Settings.SysKey_ShowNotification Then
            Me.LabelEscapeNotify.ForeColor = Color.Black
            Me.LabelEscapeNotify.Visible = True
            Me.LabelEscapeNotify.Enabled = True
            Me.LabelEscapeNotify.BringToFront()
            Me.TimerHideEscapeNotify.Stop()
            Me.TimerHideEscapeNotify.Interval = My.Settings.SysKey_HideDelay
            Me.TimerHideEscapeNotify.Start()
        End If
    End Sub


    Private Sub InputHook_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _inputHook.KeyUp
        If Not _appActive Then Exit Sub

        ' Only the release of the configured first key matters. Releasing any other key leaves the
        ' armed state unchanged.
        If e.KeyData = My.Settings.SysKey_FirstKey Then
            If My.Settings.SysKey_UseSysKeys Then
                If _KEYHOOK_KeyDown Then
                    ' The release is swallowed once the first key's press has been consumed, so
                    ' the key does not reach the focused window without its press.
                    e.SuppressKeyPress = True
                    e.Handled = True
                End If

                ' The armed label is hidden when the first key is released with no follow-up key.
                ' After a command, the label is left for TimerHideEscapeNotify to hide.
                If _KEYHOOK_SysKey AndAlso Not _KEYHOOK_SubsequentKeyPress Then
                    Me.LabelEscapeNotify.Visible = False
                    Me.LabelEscapeNotify.Enabled = False
                End If
            End If

            ' The key is disarmed on release even when system keys are off, so a command key
            ' counts only if it arrives before the first key is released.
            _KEYHOOK_SysKey = False
        End If

    End Sub

    ' ***************************** Mouse Wheel *****************************
    ' Global mouse wheel handler
    Public Sub InputHook_OnMouseActivity(ByVal sender As Object, ByVal e As GlobalInputHook.MouseEventArgsX) Handles _inputHook.OnMouseActivity
        ' Wheel events go to the tab manager only while one of this application's forms is active
        ' and the wheel has actually moved. InformMouseWheel's return value decides whether the
        ' event is consumed; for example, one notch of delta 120 is marked handled only when the
        ' tab manager acts on it.
        If Not Form.ActiveForm Is Nothing AndAlso e.Delta <> 0 Then e.Handled = TabManagerMain.InformMouseWheel(e.Delta, Control.MousePosition)
    End Sub
End Class
