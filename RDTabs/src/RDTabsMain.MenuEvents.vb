' Handles the main window's menu bar: revealing it and hiding it again when it is hidden on a
' borderless window, running each menu command against the active tab or pane, applying settings
' once the Options dialog closes, and opening single favorites or whole favorite folders into tabs
' and panes. A background update check stores its result in settings and then moves onto the UI
' thread to show an update button. Most commands go through TabManagerMain and its ActivePage, and
' test ActivePage, RDPRef and MyParentPageGroup for Nothing first, so with no active tab those
' commands do nothing. The connect combo box treats a gray ForeColor as the sign of placeholder
' text, and its focus and key handlers all rely on that sign.
Partial Public Class RDTabsMain
    Inherits System.Windows.Forms.Form

#Region "Menu Functions"

    ''' <summary>
    ''' Despite its name, this runs on MouseHover. In hover mode (the click setting is off) and only
    ''' while the window is borderless, it shows the hidden bar when the pointer rests over the
    ''' strip. AllMenuStuff_MouseLeave hides the bar again once the pointer moves away.
    ''' </summary>
    Private Sub PanelHiddenMenu_MouseMove(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelHiddenMenu.MouseHover
        If Not My.Settings.HiddenMenuBarRequiesClickToReturn Then
            If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
                If _isMenuHidden Then
                    TemporarilyHideMenuBar(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is the click-mode counterpart of the hover handler and runs only when the setting
    ''' requires a click. Besides showing the bar, it also calls StickyHideMenuBar(False), which the
    ''' hover path never does.
    ''' </summary>
    Private Sub PanelHiddenMenu_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelHiddenMenu.MouseClick
        If My.Settings.HiddenMenuBarRequiesClickToReturn Then
            If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
                If _isMenuHidden Then
                    TemporarilyHideMenuBar(False)
                    StickyHideMenuBar(False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every control in the menu area shares this handler, because moving from one child control to
    ''' another raises MouseLeave on the control left behind even though the pointer is still inside
    ''' the menu area.
    ''' </summary>
    Private Sub AllMenuStuff_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
         MenuStripTop.MouseLeave, _
         PanelMenu.MouseLeave, _
         PictureBoxFullScreen.MouseLeave, _
         ComboBoxConnectToNewTab.MouseLeave, _
         PictureBoxFSMinimize.MouseLeave, _
         PictureBoxFSHideMenuBar.MouseLeave, _
         PictureBoxFSExitRDTabs.MouseLeave, _
         PictureBoxTabSelector.MouseLeave, _
         PictureBoxButtonSeparator.MouseLeave
        If _isMenuHidden Then
            ' The bar stays up while any top-level menu is pressed, which is while its drop-down
            ' is open; in that case MenuItems_DropDownClosed does the hiding once the drop-down
            ' closes.
            If Not ToolStripMenuItemConnectionTopLevel.Pressed Then
                If Not FavoritesToolStripMenuItem.Pressed Then
                    If Not ToolToolStripMenuItem.Pressed Then
                        If Not TabsToolStripMenuItem.Pressed Then
                            If Not AboutToolStripMenuItem.Pressed Then
                                ' The screen pointer position is converted to PanelMenu
                                ' coordinates, so leaving one child for another, or for the panel
                                ' itself, keeps the bar. For example, a panel at screen (0, 0) and
                                ' a pointer at screen (300, 10) give (300, 10), which is inside if
                                ' the panel is wider than 300 and taller than 10.
                                If Not PanelMenu.ClientRectangle.Contains(PanelMenu.PointToClient(MousePosition)) Then
                                    TemporarilyHideMenuBar(True)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This completes the pressed-menu rule above: MouseLeave was ignored while the menu was
    ''' pressed, so when a drop-down closes with the pointer outside PanelMenu, the bar is hidden
    ''' here instead.
    ''' </summary>
    Private Sub MenuItems_DropDownClosed(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
          ToolStripMenuItemConnectionTopLevel.DropDownClosed, _
          FavoritesToolStripMenuItem.DropDownClosed, _
          AboutToolStripMenuItem.DropDownClosed, _
          TabsToolStripMenuItem.DropDownClosed, _
          ToolToolStripMenuItem.DropDownClosed
        If _isMenuHidden Then
            If Not PanelMenu.ClientRectangle.Contains(PanelMenu.PointToClient(MousePosition)) Then
                TemporarilyHideMenuBar(True)
            End If
        End If
    End Sub


#End Region

#Region "Additional Menu Events"

    Private Sub AutoCheckThread()
        ' For example, a last check ten hours ago gives 600 minutes and is skipped, while one
        ' twelve hours ago gives 720 and runs. A stored timestamp in the future gives a negative
        ' span and is skipped as well.
        If DateTime.Now.Subtract(My.Settings.Update_LastCheckTimestamp).TotalMinutes >= 715 Then
            'Only if about 12 hours (715 minutes) have passed will the code actually check
            My.Settings.Update_LastCheckTimestamp = DateTime.Now  'timestamp now, because we are checking now!
            ' Both cached values are cleared before the request, so a check that fails or throws
            ' leaves no stale update flagged. Because the timestamp has already been moved, the
            ' next attempt again waits 715 minutes.
            My.Settings.Update_LastUpdateReady = False  'clear this out until a new check is positive
            My.Settings.Update_LastUpdateURL = ""  'clear this out until a new check is positive
            Try
                Dim v As Version = New Version(Application.ProductVersion)
                Dim response As String = RDTabsUpdate.CheckForUpdate.DoBackgroundCheck(v.Major, v.Minor, v.Build, My.Settings.UpdateURL, My.Application.CompiledPlatform)
                ' A non-empty response is stored as the update address and flags an update as
                ' ready; an empty string means no update was found.
                If response.Length > 0 Then
                    My.Settings.Update_LastUpdateURL = response
                    My.Settings.Update_LastUpdateReady = True
                End If
            Catch ex As Exception
                'left empty on purpose
            End Try
        End If

        'in all instances, check if we already have a cached update, and show the update button if so
        If My.Settings.Update_LastUpdateReady Then
            ' This method runs off the UI thread, so the button must be shown through Invoke on
            ' the window's thread. The hidden button has no handle yet, and Mono runs an Invoke on
            ' a control without one at once, on this thread, so the window's own Invoke is used.
            Dim d As New EnableAndVisibleUpdateButtonDelegate(AddressOf EnableAndVisibleUpdateButton)
            ' Invoke is synchronous, so this thread waits until EnableAndVisibleUpdateButton has
            ' finished on the window's thread.
            Me.Invoke(d)
        End If
    End Sub

    Private Sub EnableAndVisibleUpdateButton()
        Try
            ' The auto-check timer is stopped once an update has been announced.
            ' OptionsToolStripMenuItem_Click starts it again whenever automatic checking is still
            ' enabled.
            TimerAutoCheck.Stop()
            ' Mono does not move a hidden anchored control with its parent, so the button is placed again beside the
            ' tab-selector icon, as far from it as the designer put it.
            PictureBoxUpdate.Left = PictureBoxTabSelector.Left - (_locationUpdate - _locationThumbnails)
            ' BringToFront keeps the button above any sibling control that overlaps the same spot.
            PictureBoxUpdate.BringToFront()
            PictureBoxUpdate.Enabled = True
            PictureBoxUpdate.Visible = True
            ' The tooltip stays for 10000 milliseconds, that is ten seconds, and the tray balloon
            ' that follows is given a timeout of 0.
            ToolTipUpdate.Show("A new version of RD Tabs is available!" & vbCrLf & "Click on this icon to begin your download.", PictureBoxUpdate, 10000)
            NotifyIconRDTabs.ShowBalloonTip(0, "RD Tabs", "A new version of RD Tabs is available!  To download, click the ""update ready"" button in the upper right-hand corner of the RD Tabs application window.", ToolTipIcon.Info)
        Catch ex As Exception
            'left empty on purpose in case invoking causes errors, etc
        End Try
    End Sub

    ''' <summary>
    ''' This is a one-shot timer. It clears _SuppressDoubleShortcutClick one interval after the
    ''' timer starts, which ends the period during which
    ''' ConnectionThumbnailSelectorToolStripMenuItem_Click ignores clicks.
    ''' </summary>
    Private Sub TimerSuppressDoubleKeypress_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerSuppressDoubleKeypress.Tick
        TimerSuppressDoubleKeypress.Stop()
        _SuppressDoubleShortcutClick = False
    End Sub

    ''' <summary>
    ''' Copies the active tab's connection state onto the Connection menu; both screen-capture items
    ''' follow the single ScreenCapture flag.
    ''' </summary>
    Private Sub TabManagerMain_ConnectionMenuChanged(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_ConnectionMenuChanged) Handles TabManagerMain.ConnectionMenuChanged
        ReconnectTheActiveTabToolStripMenuItem.Enabled = e.Reconnect
        ScreenCaptureActiveTabToClipboardToolStripMenuItem.Enabled = e.ScreenCapture
        ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Enabled = e.ScreenCapture
        DisconnectFromActiveTabToolStripMenuItem.Enabled = e.Disconnect
        SaveCurrentTabToFavoritesToolStripMenuItem.Enabled = e.SaveToFavorites
        ' Keeps the menu's own label and appends whatever follows the first ten characters of
        ' ReconnectText. For example, "Reconnect (Ctrl+R)" contributes "(Ctrl+R)". The text must
        ' be at least ten characters long or Substring throws.
        ReconnectTheActiveTabToolStripMenuItem.Text = "Reconnect Active Tab" & e.ReconnectText.Substring(10)
    End Sub

    ''' <summary>
    ''' Passes the tab manager's event on to UpdateComboBoxMRU, which refills the recent-server list
    ''' in the connect combo box.
    ''' </summary>
    Private Sub TabManagerMain_RepopulateMRUList(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabManagerMain.RepopulateMRUList
        UpdateComboBoxMRU()
    End Sub

    ''' <summary>
    ''' Rebuilds the Favorites menu each time the tab manager raises UpdateFavoritesMenu.
    ''' </summary>
    Private Sub TabManagerMain_UpdateFavoritesMenu(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabManagerMain.UpdateFavoritesMenu
        RebuildFavoritesMenu()
    End Sub

    Private Sub NewDetachedFloatingTabPaneToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewDetachedFloatingTabPaneToolStripMenuItem.Click
        'First an empty pane
        TabManagerMain.NewFloatingTabPanel()
    End Sub

    Private Sub ViewConsoleWindowOutputToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewConsoleWindowOutputToolStripMenuItem.Click
        ShowConsoleWindow()
    End Sub

    ''' <summary>
    ''' Toggles the thumbnail chooser. When it is enabled, this closes it; otherwise it opens it by
    ''' calling the tab-selector click handler with a synthetic left click at (0, 0), which is the
    ''' same path as clicking the icon.
    ''' </summary>
    Private Sub ConnectionThumbnailSelectorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectionThumbnailSelectorToolStripMenuItem.Click
        ' While _SuppressDoubleShortcutClick is set, the item ignores clicks;
        ' TimerSuppressDoubleKeypress_Tick clears the flag.
        If _SuppressDoubleShortcutClick Then
            Exit Sub
        End If

        If ThumbnailChooserMain.Enabled Then
            ThumbnailChooseMain_DoClose()
        Else
            PictureBoxTabSelector_MouseClick(Me, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 0, 0, 0, 0))
        End If
    End Sub

    Private Sub ShowHideMenuBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowHideMenuBarToolStripMenuItem.Click
        ' The new state is the opposite of the current one: a hidden bar calls
        ' StickyHideMenuBar(False), and a shown bar calls StickyHideMenuBar(True).
        StickyHideMenuBar(Not _isMenuHidden)
    End Sub

    Private Sub ScreenCaptureActiveTabToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScreenCaptureActiveTabToClipboardToolStripMenuItem.Click
        TabManagerMain.CaptureActiveTabScreenToClipboard()
    End Sub

    Private Sub ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Click
        ' Does nothing without an active page or its RDPRef. The save, reconnect and disconnect
        ' items below use the same chain of checks.
        If TabManagerMain.ActivePage IsNot Nothing Then
            If TabManagerMain.ActivePage.RDPRef IsNot Nothing Then
                TabManagerMain.ActivePage.RDPRef.CallScreenRegionCapture()
            End If
        End If
    End Sub

    Private Sub ToolStripMenuItemConnectionTopLevel_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemConnectionTopLevel.MouseEnter
        ' The enabled state is worked out again each time the pointer enters the item: with 2 tabs
        ' in the active pane the item is enabled, and with 1 or 0 it is disabled.
        If TabManagerMain.ActivePanePageCount > 1 Then 'if we have more than one tab in the active pane
            CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.Enabled = True
        Else
            CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.Click
        ' Acts on the pane that holds the active page; without a page or a group, nothing is
        ' closed.
        If TabManagerMain.ActivePage IsNot Nothing Then
            If TabManagerMain.ActivePage.MyParentPageGroup IsNot Nothing Then
                TabManagerMain.ActivePage.MyParentPageGroup.CloseAllOtherTabsExceptActiveTabInThisPane()
            End If
        End If
    End Sub

    Private Sub CloseAllTabsInActivePaneToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseAllTabsInActivePaneToolStripMenuItem.Click
        If TabManagerMain.ActivePage IsNot Nothing Then
            If TabManagerMain.ActivePage.MyParentPageGroup IsNot Nothing Then
                TabManagerMain.ActivePage.MyParentPageGroup.CloseAllTabsInThisPane(True)
            End If
        End If
    End Sub

    Private Sub ListAllSysKeysToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListAllSysKeysToolStripMenuItem.Click
        ' An Options instance is created only to call ShowCurrentSysKeys; the dialog itself is
        ' never shown.
        Dim o As New Options
        o.ShowCurrentSysKeys()
    End Sub

    Private Sub SaveCurrentTabToFavoritesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveCurrentTabToFavoritesToolStripMenuItem.Click
        If TabManagerMain.ActivePage IsNot Nothing Then
            If TabManagerMain.ActivePage.RDPRef IsNot Nothing Then
                TabManagerMain.ActivePage.RDPRef.CallSaveToFavorites()
            End If
        End If
    End Sub

    Private Sub ReconnectTheActiveTabToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReconnectTheActiveTabToolStripMenuItem.Click
        If TabManagerMain.ActivePage IsNot Nothing Then
            If TabManagerMain.ActivePage.RDPRef IsNot Nothing Then
                TabManagerMain.ActivePage.RDPRef.CallReconnect()
            End If
        End If
    End Sub

    Private Sub DisconnectFromActiveTabToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectFromActiveTabToolStripMenuItem.Click
        If TabManagerMain.ActivePage IsNot Nothing Then
            If TabManagerMain.ActivePage.RDPRef IsNot Nothing Then
                TabManagerMain.ActivePage.RDPRef.CallDisconnect()
            End If
        End If
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionsToolStripMenuItem.Click
        _KEYHOOK_SysKey = False
        Dim optionsDialog As New Options
        ' ShowDialog blocks until the dialog closes. Everything after it applies whatever settings
        ' the dialog may have changed, no matter which button closed it.
        optionsDialog.ShowDialog()
        NotifyIconRDTabs.Visible = My.Settings.ShowIconInTaskTray
        ' In Windows Forms, setting ShowInTaskbar on a form that has a handle recreates that
        ' handle, so the form is hidden around the change and shown again afterwards.
        If ShowInTaskbar <> My.Settings.ShowInTaskBar Then
            Hide()
            ShowInTaskbar = My.Settings.ShowInTaskBar
            Show()
        End If
        ' Copies the global SavePasswords choice into the favorites collection and saves, but only
        ' when the two values differ.
        If My.Settings.FavoritesCollection.SavePasswords <> My.Settings.SavePasswords Then
            My.Settings.FavoritesCollection.SavePasswords = My.Settings.SavePasswords
            My.Settings.Save()
        End If

        ' Inline autocomplete fills the rest of the typed text into the box; otherwise only the
        ' suggestion list appears.
        If My.Settings.InlineAutocomplete Then
            ComboBoxConnectToNewTab.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Else
            ComboBoxConnectToNewTab.AutoCompleteMode = AutoCompleteMode.Suggest
        End If

        'see if we need to clear the update menu item and restart any of the required timers
        If My.Settings.AutoUpdateCheck Then
            ' The interval is set before Start so the timer begins with the current value. Turning
            ' the check off also hides the update button and its tooltip.
            SetAutoUpdateCheckerInterval()
            TimerAutoCheck.Start()
        Else
            TimerAutoCheck.Stop()
            PictureBoxUpdate.Enabled = False
            PictureBoxUpdate.Visible = False
            ToolTipUpdate.Hide(PictureBoxUpdate)
        End If

        ' Pushes the changed options out to every open tab.
        TabManagerMain.UpdateOptionsOnAllTabs()

        ' Hook changes take effect only after a restart, so the user is simply warned; nothing
        ' here reinstalls the hooks.
        If My.Application.KeyboardHookChanged OrElse My.Application.MouseHookChanged Then
            MessageBox.Show("Some settings that were changed require RD Tabs to be restarted to take effect.", _
                                "Restart required", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub DefaultConnectionPropertiesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DefaultConnectionPropertiesToolStripMenuItem.Click
        ' The editor starts from the stored default connection, and only an OK result replaces and
        ' saves it. Dispose is called because a form shown with ShowDialog is not disposed when it
        ' closes.
        Dim d As New RDPPropertiesEditor(My.Settings.DefaultConnection, True, False)
        If d.ShowDialog() = Windows.Forms.DialogResult.OK Then
            My.Settings.DefaultConnection = d.Properties(Nothing)
            My.Settings.Save()
        End If
        d.Dispose()
    End Sub

    Private Sub RDTabsUpdateToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDTabsUpdateToolStripMenuItem.Click
        Dim v As Version = New Version(Application.ProductVersion)
        Dim d As New RDTabsUpdate.CheckForUpdate(v.Major, v.Minor, v.Build, My.Settings.UpdateURL, My.Application.CompiledPlatform)
        d.ShowDialog()
        d.Dispose()
    End Sub

    Private Sub RDTabsForumsTechnicalSupportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDTabsForumsTechnicalSupportToolStripMenuItem.Click
        Try
            ' Process.Start with a web address opens it in the default browser. If that fails, a
            ' message shows the address so the user can enter it by hand.
            Diagnostics.Process.Start("http://forums.contoso.example/Default.aspx?c=4")
        Catch
            MessageBox.Show("Unable to open the Contoso Forums website.  " & _
                            "You can visit the website manually by browsing to the following URL: http://forums.contoso.example", _
                            "Cannot open web browser", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub NorveTecMusicToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NorveTecMusicToolStripMenuItem.Click
        Try
            ' Uses the same pattern as the forum link: the default browser opens the page, and a
            ' message with the address is the fallback.
            Diagnostics.Process.Start("http://www.contoso.example/Music/")
        Catch
            MessageBox.Show("Unable to open the Music section on the Contoso website.  " & _
                            "You can visit the website manually by browsing to the following URL: http://www.contoso.example/Music/", _
                           "Cannot open web browser", _
                           MessageBoxButtons.OK, _
                           MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub DonateToSupportRDTabsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DonateToSupportRDTabsToolStripMenuItem.Click
        Try
            ' The donation page follows the same open-or-show-address fallback.
            Diagnostics.Process.Start("http://www.contoso.example/Go.aspx?Donate")
        Catch
            MessageBox.Show("Unable to open the Donation section on the Contoso website.  " & _
                            "You can visit the website manually by browsing to the following URL: http://www.contoso.example/Go.aspx?Donate", _
                           "Cannot open web browser", _
                           MessageBoxButtons.OK, _
                           MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub RDTabsWebsiteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDTabsWebsiteToolStripMenuItem.Click
        Try
            ' The home page follows the same open-or-show-address fallback.
            Diagnostics.Process.Start("http://www.contoso.example/Tech/Tools/RDTabs/")
        Catch
            MessageBox.Show("Unable to open RD Tabs home page on the Contoso website.  " & _
                            "You can visit the website manually by browsing to the following URL: http://www.contoso.example/Tech/Tools/RDTabs/", _
                            "Cannot open web browser", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub ComboBoxConnectToNewTab_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBoxConnectToNewTab.KeyPress
        ' Space, slash and backslash are dropped as they are typed into the server box. Setting
        ' Handled stops the character from reaching the text.
        If Convert.ToChar(e.KeyChar).ToString = " " _
            OrElse Convert.ToChar(e.KeyChar).ToString = "/" _
            OrElse Convert.ToChar(e.KeyChar).ToString = "\" Then
            e.Handled = True
        End If
    End Sub

    Private Sub ComboBoxConnectToNewTab_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ComboBoxConnectToNewTab.KeyUp
        Dim tFavs As New RDPProp.RDPConnectionProperties(My.Settings.DefaultConnection)
        ' Only Enter with non-blank text opens a tab; any other key, or Enter on blank text,
        ' changes nothing.
        If e.KeyCode = Keys.Enter AndAlso ComboBoxConnectToNewTab.Text.Trim.Length > 0 Then
            ThumbnailChooseMain_DoClose()
            ' Starts from the default connection and overrides only ServerName, so "  host1 "
            ' connects to "host1" with every other default property.
            Dim tProp As New RDPProp.RDPConnectionProperties(My.Settings.DefaultConnection)
            tProp.ServerName = ComboBoxConnectToNewTab.Text.Trim
            ' The fourth argument is True here; the favorites handlers pass Favorites_AutoConnect
            ' in that same position.
            TabManagerMain.CreateTab(Nothing, False, tProp, True, False, False)
            ' Restores the placeholder. Its gray ForeColor is what the focus handlers test.
            ComboBoxConnectToNewTab.Text = "Connect to Server in New Tab"
            ComboBoxConnectToNewTab.ForeColor = SystemColors.GrayText
        End If

    End Sub

    Private Sub ComboBoxConnectToNewTab_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxConnectToNewTab.GotFocus
        ' The box is cleared on focus only when it shows the gray placeholder, so real text typed
        ' earlier is kept.
        If ComboBoxConnectToNewTab.ForeColor = SystemColors.GrayText Then
            ComboBoxConnectToNewTab.Text = ""
            ComboBoxConnectToNewTab.ForeColor = SystemColors.WindowText
        End If
    End Sub

    Private Sub ComboBoxConnectToNewTab_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxConnectToNewTab.LostFocus
        ' Trims the text on leaving. Input such as "   " becomes "", which brings the gray
        ' placeholder back.
        ComboBoxConnectToNewTab.Text = ComboBoxConnectToNewTab.Text.Trim
        If ComboBoxConnectToNewTab.Text = "" Then
            ComboBoxConnectToNewTab.Text = "Connect to Server in New Tab"
            ComboBoxConnectToNewTab.ForeColor = SystemColors.GrayText
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only where it has been attached with AddHandler. The
    ''' favorites menu is rebuilt after the dialog closes, whatever the result.
    ''' </summary>
    Public Sub ManageFavoritesHandler_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tManage As New ManageFavorites
        tManage.ShowDialog()
        RebuildFavoritesMenu()
    End Sub

    Public Sub FolderHandler_Launch(ByVal sender As System.Object, ByVal e As RDPFavorites.EventArgsLaunchFolder)
        ThumbnailChooseMain_DoClose()
        'search for all matching favorites and store them in a variable
        Dim TabPages As New List(Of RDPProp.RDPConnectionProperties)
        Dim tgroup As NorveTec.TabPanel.PageGroup = Nothing
        For Each tFav As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.SortedFavoritesList
            ' Folder paths are compared without regard to case through ToUpper, and the matches
            ' keep their order from SortedFavoritesList.
            If tFav.EncodedFavoriteFolderPath.ToUpper = e.EncodedFolderPath.ToUpper Then
                TabPages.Add(tFav)
            End If
        Next
        ' A folder with no matching favorites opens nothing.
        If TabPages.Count > 0 Then
            Select Case e.OpenWhere
                Case RDPFavorites.EventArgsLaunchFolder.RDPOpenWhere.NewTabInActivePane
                    ' Every favorite in the folder becomes its own tab in the active pane.
                    For Each tp As RDPProp.RDPConnectionProperties In TabPages
                        TabManagerMain.CreateTab(Nothing, False, tp, My.Settings.Favorites_AutoConnect, False, False)
                    Next
                ' The first favorite becomes a tab, created with the fifth argument True, and is
                ' moved into a new pane beside the active page; tgroup records that pane, and
                ' later favorites go straight into it. For example, three favorites sent to the
                ' right give one new pane holding all three.
                Case RDPFavorites.EventArgsLaunchFolder.RDPOpenWhere.NewTabAndPaneToTheRight
                    For Each tp As RDPProp.RDPConnectionProperties In TabPages
                        If tgroup Is Nothing Then
                            If TabManagerMain.ActivePage IsNot Nothing Then
                                If TabManagerMain.ActivePage.MyParentPageGroup IsNot Nothing Then
                                    Dim tPage As NorveTec.TabPanel.Page
                                    tPage = TabManagerMain.CreateTab(Nothing, False, tp, My.Settings.Favorites_AutoConnect, True, False)
                                    TabManagerMain.ActivePage.MyParentPageGroup.NewTabAndPaneToTheRight(tPage)
                                    tgroup = tPage.MyParentPageGroup
                                End If
                            Else
                                ' With no active page the loop stops at once and nothing opens. If
                                ' the page has no group, tgroup stays Nothing and each pass
                                ' creates nothing.
                                Exit For
                            End If
                        Else
                            TabManagerMain.CreateTab(tgroup, False, tp, My.Settings.Favorites_AutoConnect, False, False)
                        End If
                    Next
                ' Follows the same steps as the right-hand case, with the new pane on the left.
                Case RDPFavorites.EventArgsLaunchFolder.RDPOpenWhere.NewTabAndPaneToTheLeft
                    For Each tp As RDPProp.RDPConnectionProperties In TabPages
                        If tgroup Is Nothing Then
                            If TabManagerMain.ActivePage IsNot Nothing Then
                                If TabManagerMain.ActivePage.MyParentPageGroup IsNot Nothing Then
                                    Dim tPage As NorveTec.TabPanel.Page
                                    tPage = TabManagerMain.CreateTab(Nothing, False, tp, My.Settings.Favorites_AutoConnect, True, False)
                                    TabManagerMain.ActivePage.MyParentPageGroup.NewTabAndPaneToTheLeft(tPage)
                                    tgroup = tPage.MyParentPageGroup
                                End If
                            Else
                                Exit For
                            End If
                        Else
                            TabManagerMain.CreateTab(tgroup, False, tp, My.Settings.Favorites_AutoConnect, False, False)
                        End If
                    Next
                ' Follows the same steps, with the new pane above the active page.
                Case RDPFavorites.EventArgsLaunchFolder.RDPOpenWhere.NewTabAndPaneAbove
                    For Each tp As RDPProp.RDPConnectionProperties In TabPages
                        If tgroup Is Nothing Then
                            If TabManagerMain.ActivePage IsNot Nothing Then
                                If TabManagerMain.ActivePage.MyParentPageGroup IsNot Nothing Then
                                    Dim tPage As NorveTec.TabPanel.Page
                                    tPage = TabManagerMain.CreateTab(Nothing, False, tp, My.Settings.Favorites_AutoConnect, True, False)
                                    TabManagerMain.ActivePage.MyParentPageGroup.NewTabAndPaneAbove(tPage)
                                    tgroup = tPage.MyParentPageGroup
                                End If
                            Else
                                Exit For
                            End If
                        Else
                            TabManagerMain.CreateTab(tgroup, False, tp, My.Settings.Favorites_AutoConnect, False, False)
                        End If
                    Next
                ' Follows the same steps, with the new pane below the active page.
                Case RDPFavorites.EventArgsLaunchFolder.RDPOpenWhere.NewTabAndPaneBelow
                    For Each tp As RDPProp.RDPConnectionProperties In TabPages
                        If tgroup Is Nothing Then
                            If TabManagerMain.ActivePage IsNot Nothing Then
                                If TabManagerMain.ActivePage.MyParentPageGroup IsNot Nothing Then
                                    Dim tPage As NorveTec.TabPanel.Page
                                    tPage = TabManagerMain.CreateTab(Nothing, False, tp, My.Settings.Favorites_AutoConnect, True, False)
                                    TabManagerMain.ActivePage.MyParentPageGroup.NewTabAndPaneBelow(tPage)
                                    tgroup = tPage.MyParentPageGroup
                                End If
                            Else
                                Exit For
                            End If
                        Else
                            TabManagerMain.CreateTab(tgroup, False, tp, My.Settings.Favorites_AutoConnect, False, False)
                        End If
                    Next
            End Select
        End If
    End Sub

    Public Sub FavoriteHandler_Launch(ByVal sender As System.Object, ByVal e As RDPFavorites.EventArgsLaunchFavorite)
        ' The thumbnail chooser is closed first, as in the folder handler.
        ThumbnailChooseMain_DoClose()
        Select Case e.OpenWhere
            Case RDPFavorites.EventArgsLaunchFavorite.RDPOpenWhere.NewTabInActivePaneResetInProgress
                ' When tCreateNewTab is True, the favorite goes into the active tab through Reset
                ' below; when it is False, a new tab is opened.
                Dim tCreateNewTab As Boolean = False
                ' Traced: with Favorites_OpenInNewTab off, the value is True. With it on, the
                ' never-connected exception (tested first, so it wins if both are set) gives True
                ' when the active tab never connected or has no page or RDPRef. The not-connected
                ' exception gives True when the tab is not connected now or either object is
                ' missing. With neither exception set, the value is False.
                If My.Settings.Favorites_OpenInNewTab Then
                    'Favorites_OpenInNewTabException_ActiveTabNeverConnected
                    If My.Settings.Favorites_OpenInNewTabException_ActiveTabNeverConnected Then
                        If TabManagerMain.ActivePage IsNot Nothing Then
                            If TabManagerMain.ActivePage.RDPRef IsNot Nothing Then
                                If Not TabManagerMain.ActivePage.RDPRef.HasEverConnected Then
                                    tCreateNewTab = True
                                Else
                                    tCreateNewTab = False
                                End If
                            Else
                                tCreateNewTab = True
                            End If
                        Else
                            tCreateNewTab = True
                        End If
                        'Favorites_OpenInNewTabException_ActiveTabNotConnected
                    ElseIf My.Settings.Favorites_OpenInNewTabException_ActiveTabNotConnected Then
                        If TabManagerMain.ActivePage IsNot Nothing Then
                            If TabManagerMain.ActivePage.RDPRef IsNot Nothing Then
                                If TabManagerMain.ActivePage.RDPRef.IsConnected Then
                                    tCreateNewTab = False
                                Else
                                    tCreateNewTab = True
                                End If
                            Else
                                tCreateNewTab = True
                            End If
                        Else
                            tCreateNewTab = True
                        End If
                    Else
                        tCreateNewTab = False
                    End If
                Else
                    tCreateNewTab = True
                End If

                If tCreateNewTab Then
                    If TabManagerMain.ActivePage IsNot Nothing Then
                        If TabManagerMain.ActivePage.RDPRef IsNot Nothing Then
                            ' When WarnClosingTab is on and the tab is connected, answering No
                            ' leaves the tab untouched and abandons the whole launch.
                            If My.Settings.WarnClosingTab Then
                                If TabManagerMain.ActivePage.RDPRef.IsConnected Then
                                    If MessageBox.Show("This tab/window is currently connected to a remote computer. " & _
                                            "Are you sure you want to disconnect from this session to open the selected favorite?", _
                                            "Warning: Tab is already connected", _
                                            MessageBoxButtons.YesNo, _
                                            MessageBoxIcon.Warning) = DialogResult.No Then
                                        Exit Sub
                                    End If
                                End If
                            End If
                            ' Reset loads the favorite into the existing tab under the configured
                            ' display name, and it connects at once only when
                            ' Favorites_AutoConnect is set.
                            TabManagerMain.ActivePage.RDPRef.Reset(My.Settings.DisplayNameNewConnection, e.FavoriteProperties)
                            If My.Settings.Favorites_AutoConnect Then
                                TabManagerMain.ActivePage.RDPRef.CallConnect()
                            End If
                        End If
                    End If        '  TabManagerMain.ActivePage.RDPRef IsNot Nothing
                Else
                    TabManagerMain.CreateTab(Nothing, False, e.FavoriteProperties, My.Settings.Favorites_AutoConnect, False, False)
                End If

            ' Always targets the active tab, with the same warning, reset and optional connect as
            ' above; without an active page or RDPRef, nothing happens.
            Case RDPFavorites.EventArgsLaunchFavorite.RDPOpenWhere.NewTabInActivePaneResetAsk
                If TabManagerMain.ActivePage IsNot Nothing Then
                    If TabManagerMain.ActivePage.RDPRef IsNot Nothing Then
                        If My.Settings.WarnClosingTab Then
                            If TabManagerMain.ActivePage.RDPRef.IsConnected Then
                                If MessageBox.Show("This tab/window is currently connected to a remote computer. " & _
                                        "Are you sure you want to disconnect from this session to open the selected favorite?", _
                                        "Warning: Tab is already connected", _
                                        MessageBoxButtons.YesNo, _
                                        MessageBoxIcon.Warning) = DialogResult.No Then
                                    Exit Sub
                                End If
                            End If
                        End If
                        TabManagerMain.ActivePage.RDPRef.Reset(My.Settings.DisplayNameNewConnection, e.FavoriteProperties)
                        If My.Settings.Favorites_AutoConnect Then
                            TabManagerMain.ActivePage.RDPRef.CallConnect()
                        End If
                    End If
                End If
                'TabManagerMain.ActivePage.RDPRef IsNot Nothing
            Case RDPFavorites.EventArgsLaunchFavorite.RDPOpenWhere.NewTabInActivePane
                TabManagerMain.CreateTab(Nothing, False, e.FavoriteProperties, My.Settings.Favorites_AutoConnect, False, False)

            ' The new tab is created with the fifth argument True and handed straight to the split
            ' call on the active page's group. CreateTab runs only after both checks pass.
            Case RDPFavorites.EventArgsLaunchFavorite.RDPOpenWhere.NewTabAndPaneToTheRight
                If TabManagerMain.ActivePage IsNot Nothing Then
                    If TabManagerMain.ActivePage.MyParentPageGroup IsNot Nothing Then
                        TabManagerMain.ActivePage.MyParentPageGroup.NewTabAndPaneToTheRight(TabManagerMain.CreateTab(Nothing, False, e.FavoriteProperties, My.Settings.Favorites_AutoConnect, True, False))
                    End If
                End If
            Case RDPFavorites.EventArgsLaunchFavorite.RDPOpenWhere.NewTabAndPaneToTheLeft
                If TabManagerMain.ActivePage IsNot Nothing Then
                    If TabManagerMain.ActivePage.MyParentPageGroup IsNot Nothing Then
                        TabManagerMain.ActivePage.MyParentPageGroup.NewTabAndPaneToTheLeft(TabManagerMain.CreateTab(Nothing, False, e.FavoriteProperties, My.Settings.Favorites_AutoConnect, True, False))
                    End If
                End If
            Case RDPFavorites.EventArgsLaunchFavorite.RDPOpenWhere.NewTabAndPaneAbove
                If TabManagerMain.ActivePage IsNot Nothing Then
                    If TabManagerMain.ActivePage.MyParentPageGroup IsNot Nothing Then
                        TabManagerMain.ActivePage.MyParentPageGroup.NewTabAndPaneAbove(TabManagerMain.CreateTab(Nothing, False, e.FavoriteProperties, My.Settings.Favorites_AutoConnect, True, False))
                    End If
                End If
            Case RDPFavorites.EventArgsLaunchFavorite.RDPOpenWhere.NewTabAndPaneBelow
                If TabManagerMain.ActivePage IsNot Nothing Then
                    If TabManagerMain.ActivePage.MyParentPageGroup IsNot Nothing Then
                        TabManagerMain.ActivePage.MyParentPageGroup.NewTabAndPaneBelow(TabManagerMain.CreateTab(Nothing, False, e.FavoriteProperties, My.Settings.Favorites_AutoConnect, True, False))
                    End If
                End If
            ' A floating pane needs no active page, so this case has no checks.
            Case RDPFavorites.EventArgsLaunchFavorite.RDPOpenWhere.NewTabInNewFloatingPane
                TabManagerMain.CreateNewFloatingTab(e.FavoriteProperties, My.Settings.Favorites_AutoConnect, True)
        End Select
    End Sub

    Private Sub FavoriteHandler_Context(ByVal sender As Object, ByVal e As RDPFavorites.EventArgsLaunchFavorite)
        ' For a keyboard invocation, focus goes back to the Favorites top-level item; the tab
        ' manager is repainted in either case.
        If e.InvokedByKeyboard Then
            MenuStripTop.Focus()
            MenuStripTop.Select()
            FavoritesToolStripMenuItem.Select()
        End If
        TabManagerMain.Refresh()
    End Sub

    Private Sub FolderHandler_Context(ByVal sender As Object, ByVal e As RDPFavorites.EventArgsLaunchFolder)
        ' The folder version runs the same steps as FavoriteHandler_Context.
        If e.InvokedByKeyboard Then
            MenuStripTop.Focus()
            MenuStripTop.Select()
            FavoritesToolStripMenuItem.Select()
        End If
        TabManagerMain.Refresh()
    End Sub

    Private Sub NewTabInActivePaneToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InActivePaneToolStripMenuItem.Click
        ThumbnailChooseMain_DoClose()
        ' This is the only call shown that passes Nothing as properties with a last argument of
        ' True; the chooser is closed first.
        TabManagerMain.CreateTab(Nothing, False, Nothing, False, False, True)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Application.Exit closes every open form, and each one still receives its closing events.
        Application.Exit()
    End Sub

#End Region

End Class
