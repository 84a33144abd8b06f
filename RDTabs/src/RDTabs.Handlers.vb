Imports System.Runtime.InteropServices


Imports RDPProp
Imports RDPControl
Imports RDTabsFav
Imports dtc
Imports RDPImport
Imports RDTabsMRU
Imports RDTabsUpdate
Imports awerrrep

Partial Public Class RDTabs
    Inherits Form
    Private Sub TabMenuChangedHandler(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_ConnectionMenuChanged)
        'Called when a RDP connection wants to alter the main menu.
        Try
            ' Compared by full type name because the selected tab can be the "+" placeholder
            ' tab, which is not an RDTabPage and would fail the DirectCast below.
            If TabControlMain.SelectedTab.GetType.FullName = "RDTabPage.RDTabPage" Then
                ' Only the connection hosted on the selected tab may change the menu; messages
                ' from background tabs are ignored so the menu always matches the visible
                ' session.
                If DirectCast(DirectCast(sender, RDPControl.RDPControl).Parent, RDTabPage.RDTabPage) Is DirectCast(TabControlMain.SelectedTab, RDTabPage.RDTabPage) Then
                    'Tab sends message and is currently selected, so adjust the menu to reflect it.
                    SaveToFavoritesToolStripMenuItem.Enabled = e.SaveToFavorites
                    ConnectToToolStripMenuItem.Enabled = e.ConnectTo
                    ReconnectToolStripMenuItem.Enabled = e.Reconnect
                    DisconnectToolStripMenuItem.Enabled = e.Disconnect
                    ReconnectToolStripMenuItem.Text = e.ReconnectText
                End If
            End If
        Catch ex As Exception
            ' On any failure the session items fall back to disabled with the default caption,
            ' so the menu never offers an action for a tab it could not resolve.
            SaveToFavoritesToolStripMenuItem.Enabled = False
            ConnectToToolStripMenuItem.Enabled = False
            ReconnectToolStripMenuItem.Enabled = False
            DisconnectToolStripMenuItem.Enabled = False
            ReconnectToolStripMenuItem.Text = "&Reconnect"
        End Try
    End Sub
    ''' <summary>
    ''' Raised by a tab whose connection failed; nothing happens unless
    ''' RemoveServerFromMRUOnFailure is on.
    ''' </summary>
    Private Sub BadConnectionHandler(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_BadConnection)
        If My.Settings.RemoveServerFromMRUOnFailure Then
            'Removing Server From MRU since RemoveServerFromMRUOnFailure is set to true
            My.Settings.MRUServers.Remove(e.ServerName)
            'Update main form
            Me.UpdateMRU(My.Settings.MRUServers.MRUList)

            'Updating tabs with new MRU list
            For Each tpTab As TabPage In Me.TabControlMain.TabPages
                ' The "   +" tab is the placeholder used to open new tabs and has no RDPConn,
                ' so it is skipped before the cast.
                If Not tpTab.Text = "   +" Then
                    CType(tpTab, RDTabPage.RDTabPage).RDPConn.UpdateMRU(My.Settings.MRUServers.MRUList)
                End If
            Next
        End If
    End Sub
    Private Sub TabTitleChangedHandler(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_TitleBarChanged)
        'Sets a The Tab Page Title
        DirectCast(DirectCast(sender, RDPControl.RDPControl).Parent, RDTabPage.RDTabPage).Text = e.TitleBarText
    End Sub
    ''' <summary>
    ''' Raised by a tab asking to store its current connection; the favorite is saved only if
    ''' the folder dialog is not cancelled.
    ''' </summary>
    Private Sub TabSaveToFavoritesHandler(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_SaveToFavorites)
        'Called when a RDP connection wants to Save a favorite
        Dim dlgOrganize As New ManageFavorites_Move
        dlgOrganize.Text = "Save Favorite to Which Folder?"
        If dlgOrganize.ShowDialog() <> ((DialogResult.Cancel)) Then
            'Save the specified favorite properties
            Dim pProp As New RDPProp.RDPConnectionProperties(e.ConnectionProperties)
            'If not Saving the password, clear it...
            If My.Settings.SavePasswords Then
                ' The password is taken from the event, not from the copied connection
                ' properties.
                pProp.password = e.Password
            Else
                ' With SavePasswords off, an empty password is stored so no credential reaches
                ' the favorites.
                pProp.password = ""
            End If

            ManageFavorites.AddFavorite(pProp, dlgOrganize.GetPathArray)
            'Rebuild the favorite menu if necessary
            RebuildFavoritesMenu()
        End If
        dlgOrganize.Dispose()
        ' Runs on both the save and the cancel path.
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Every tab keeps its own MRU list for its combo box, so after adding a server the new
    ''' list is pushed to the main form and to each tab.
    ''' </summary>
    Private Sub AddToMRUServersHandler(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_AddToMRUServers)
        'Add to the MRU List
        My.Settings.MRUServers.Add(e.ServerName)

        'Update the Internal MRU list that will be use to populate the ComboBox Control on the TabPage Object 
        'and the dropdown menu on the Main Form
        Me.UpdateMRU(My.Settings.MRUServers.MRUList)

        'Updating tabs with new MRU list
        For Each tpTab As TabPage In Me.TabControlMain.TabPages
            ' Skip the "   +" placeholder tab, which has no RDPConn.
            If Not tpTab.Text = "   +" Then
                CType(tpTab, RDTabPage.RDTabPage).RDPConn.UpdateMRU(My.Settings.MRUServers.MRUList)
            End If
        Next
    End Sub
#Region "  Main Menu Items  "
    ''' <summary>
    ''' Process.Start with a URL opens the default browser; if that fails, the address is shown
    ''' so the user can open it by hand. The other web-page handlers below follow the same
    ''' pattern.
    ''' </summary>
    Private Sub RDTabsForumsTechnicalSupportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RDTabsForumsTechnicalSupportToolStripMenuItem.Click

        Try
            Process.Start("http://forums.contoso.example/Default.aspx?c=4")
        Catch
            MessageBox.Show("Unable to open the Contoso Software Forums website.  You can visit the website manually by browsing to the following URL: http://forums.contoso.example", "Cannot open web browser", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub NorveTecMusicToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NorveTecMusicToolStripMenuItem.Click

        Try
            Process.Start("http://www.contoso.example/Music/")
        Catch
            MessageBox.Show("Unable to open the Music section on the Contoso Software website.  You can visit the website manually by browsing to the following URL: http://www.contoso.example/Music/", "Cannot open web browser", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub DonateToSupportRDTabsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DonateToSupportRDTabsToolStripMenuItem.Click

        Try
            Process.Start("http://www.contoso.example/Go.aspx?Donate")
        Catch
            MessageBox.Show("Unable to open the Donation section on the Contoso Software website.  You can visit the website manually by browsing to the following URL: http://www.contoso.example/Go.aspx?Donate", "Cannot open web browser", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub RDTabsWebsiteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RDTabsWebsiteToolStripMenuItem.Click

        Try
            Process.Start("http://www.contoso.example/Tech/Tools/RDTabs/")
        Catch
            MessageBox.Show("Unable to open RD Tabs home page on the Contoso Software website.  You can visit the website manually by browsing to the following URL: http://www.contoso.example/Tech/Tools/RDTabs/", "Cannot open web browser", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
#Region " Add connect between tabs "
    ''' <summary>
    ''' Typing in the new-tab box does nothing until Enter is released.
    ''' </summary>
    Private Sub ComboBoxConnectToNewTab_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles ComboBoxConnectToNewTab.KeyUp
        Dim pProp As New RDPProp.RDPConnectionProperties(My.Settings.DefaultConnection)

        ' Reset below acts on SelectedTab, so this relies on AddNewTabPage leaving the new tab
        ' selected.
        If e.KeyCode = Keys.Enter Then
            'Looks like the Enter Key was pressed,
            'a new connection will take place
            AddNewTabPage()
            'Set the Server Name Property to the Combo Box 
            pProp.serverName = Me.ComboBoxConnectToNewTab.Text
            'Reset the RDPControl to reflect to the new server and start that  connection
            CType(CType(Me.TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn, RDPControl.RDPControl).Reset(pProp, True, My.Settings.MRUServers.MRUList)

            'Setting the Combo Box back to the Default Text and Color
            Me.ComboBoxConnectToNewTab.Text = "Connect to Server in New Tab"
            ' GrayText marks the box as showing its placeholder; GotFocus uses that color to
            ' decide whether to clear the text.
            Me.ComboBoxConnectToNewTab.ForeColor = System.Drawing.SystemColors.GrayText
        End If
    End Sub
    ''' <summary>
    ''' Only placeholder text (shown in GrayText) is cleared, so a server name the user typed
    ''' survives a focus change.
    ''' </summary>
    Private Sub ComboBoxConnectToNewTab_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxConnectToNewTab.GotFocus
        'Combo Box got focus
        If ComboBoxConnectToNewTab.ForeColor = System.Drawing.SystemColors.GrayText Then
            'Reset back to the default color
            ComboBoxConnectToNewTab.Text = ""
            ' WindowText marks the text as user input from here on.
            ComboBoxConnectToNewTab.ForeColor = System.Drawing.SystemColors.WindowText
        End If
    End Sub

    ''' <summary>
    ''' Whitespace-only input counts as empty and brings back the placeholder.
    ''' </summary>
    Private Sub ComboBoxConnectToNewTab_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxConnectToNewTab.LostFocus
        'Combo Box lost focus
        ComboBoxConnectToNewTab.Text = ComboBoxConnectToNewTab.Text.Trim
        ' Unlike the Enter path in KeyUp, non-empty text is left as typed, in normal color.
        If ComboBoxConnectToNewTab.Text = "" Then
            'Setting the Combo Box back to the Default Text and Color
            Me.ComboBoxConnectToNewTab.Text = "Connect to Server in New Tab"
            Me.ComboBoxConnectToNewTab.ForeColor = System.Drawing.SystemColors.GrayText
        End If
    End Sub
#End Region
#Region " Sub Options "
    'OpenInNewTabToolStripMenuItem - AutomaticallyConnectToolStripMenuItem - InlineAutocompleteToolStripMenuItem
    Private Sub CheckedOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OpenInNewTabToolStripMenuItem.Click, AutomaticallyConnectToolStripMenuItem.Click, InlineAutocompleteToolStripMenuItem.Click
        'Setting the global variable and the RD Tabs configuration file
        My.Settings.OpenInNewTab = OpenInNewTabToolStripMenuItem.Checked
        My.Settings.AutoConnect = AutomaticallyConnectToolStripMenuItem.Checked
        My.Settings.InlineAutocomplete = Me.InlineAutocompleteToolStripMenuItem.Checked
        'If InlineAutocomplete is enable, we need to change the AutoCompleteMode Property of the TabStrip Combo Box
        If My.Settings.InlineAutocomplete Then
            ' SuggestAppend also completes the text inline; Suggest only shows the drop-down
            ' list.
            ComboBoxConnectToNewTab.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Else
            ComboBoxConnectToNewTab.AutoCompleteMode = AutoCompleteMode.Suggest
        End If
        ' Each tab's own server box gets the same inline-autocomplete setting.
        For Each tpTab As TabPage In Me.TabControlMain.TabPages
            If Not tpTab.Text = "   +" Then
                CType(tpTab, RDTabPage.RDTabPage).RDPConn.InlineAutoComplete = My.Settings.InlineAutocomplete
            End If
        Next
    End Sub
#End Region
#Region " Manage Favorites "
    Private Sub ManageFavoritesHandler_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Opens the Favorites Management Dialog
        Dim dlgNewDialog As New ManageFavorites()
        ' The favorites menu is rebuilt only after the modal dialog closes, so it reflects
        ' every change made there.
        dlgNewDialog.ShowDialog()

        'Rebuild the Favorites Menu
        RebuildFavoritesMenu()
    End Sub
#End Region
#Region "  Favorites Handlers (each favorite clicked)  "
    ''' <summary>
    ''' Loads a clicked favorite into a new tab, or into the current tab when OpenInNewTab is
    ''' off.
    ''' </summary>
    Private Sub FavoriteHandler_Click(ByVal sender As Object, ByVal e As RDPFavorites.EventArgsLaunchFavorite)
        'if we need to open in a new tab...
        If My.Settings.OpenInNewTab Then
            ' The current session is left alone; the favorite goes into the tab this call
            ' creates.
            AddNewTabPage()
        ElseIf TabControlMain.SelectedTab Is Nothing Then
            'need to set the active page since none is selected.
            'Select the first tab in the list
            Try
                ' With no tab pages at all, TabPages(0) throws ArgumentOutOfRangeException and
                ' a new tab is created instead.
                TabControlMain.SelectedTab = TabControlMain.TabPages(0)
            Catch ex As ArgumentOutOfRangeException
                AddNewTabPage()
            End Try

        End If
        If Not TypeOf TabControlMain.SelectedTab Is RDTabPage.RDTabPage Then
            'The placeholder tab cannot host a connection, so open a new tab
            AddNewTabPage()
        End If
        'If the user has specified "warn closing tab if session still active" and the user wishes to
        'abort the favorite due to an active session, then exit this method
        If My.Settings.WarnClosingTab Then
            ' Only asked when the session is still connected; a disconnected tab is reused
            ' without a prompt.
            If CType(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn.IsConnected Then
                'Tab is still connected, need to see if the user really wants to disconnect the session
                If MsgBox("This tab is currently connected to a remote computer. Are you sure you want to disconnect from this session to open the favorite?", MsgBoxStyle.YesNo, "Are you sure?") = MsgBoxResult.No Then
                    'User does not want to disconnect session
                    Return
                End If
            End If
        End If

        ' Whether the favorite connects at once follows the AutoConnect setting; the new-tab
        ' box above always connects.
        CType(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn.Reset(e.FavoriteProperties, My.Settings.AutoConnect, My.Settings.MRUServers.MRUList)

    End Sub
#End Region
#Region "  Open Tab "
    Private Sub NewTabToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewTabToolStripMenuItem.Click
        'create a new tab
        Me.AddNewTabPage()
    End Sub
    ''' <summary>
    ''' Cancelling the dialog leaves the stored default connection unchanged.
    ''' </summary>
    Private Sub DefaultConnectionSettingsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DefaultConnectionSettingsToolStripMenuItem.Click
        'Open the default RDP connection properties dialog box
        Dim prpProperties As New RDPProp.RDPProperties(True, "", Nothing)
        If prpProperties.ShowDialog = DialogResult.OK Then
            'On result, save default
            My.Settings.DefaultConnection = prpProperties.Properties
        End If
        prpProperties.Dispose()
    End Sub

#End Region
#Region "  Exit  "
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExitToolStripMenuItem.Click
        'Exit the application
        Application.Exit()
    End Sub
    ''' <summary>
    ''' Every tab except the "   +" placeholder is disconnected and removed.
    ''' </summary>
    Private Sub CloseAllTabsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseAllTabsToolStripMenuItem.Click
        'Close All Tabs
        Dim boolCloseAll As Boolean = True

        'Looking if we have to warn the user when closing tab
        If My.Settings.WarnClosingTab Then
            'Looping through each tabs to find if one of them is connected to MSTSC
            For Each TabObject As TabPage In Me.TabControlMain.TabPages
                If Not TabObject.Text = "   +" Then
                    ' The question is asked once, at the first connected tab; either answer
                    ' ends the scan.
                    If CType(TabObject, RDTabPage.RDTabPage).RDPConn.IsConnected Then
                        'One of the tab is connected to MSTSC.  Need to confirm with the user before closing tabs
                        If MsgBox("You are currently connected to one or more Remote Desktop sessions.  Are you sure you want to " _
                        + "continue?", MsgBoxStyle.YesNo, "Close all tabs: Are you sure?") = MsgBoxResult.No Then
                            'User has select to cancel the closure.  Stop the process.
                            boolCloseAll = False
                            Exit For
                        Else
                            'User want to continue 
                            Exit For
                        End If
                    End If
                End If
            Next

        End If

        ' A "No" at the prompt leaves every tab open; when WarnClosingTab is off, no prompt is
        ' shown.
        If boolCloseAll Then
            'User want to close all the tabs.
            'Suspend all timers and disconnect active TS connections
            For Each TabObject As TabPage In Me.TabControlMain.TabPages
                If Not TabObject.Text = "   +" Then
                    ' The session is disconnected and its timers suspended before the page is
                    ' queued in _tabCache and taken off the control.
                    CType(TabObject, RDTabPage.RDTabPage).RDPConn.SuspendTimersAndDisconnect()
                    Me._tabCache.Enqueue(CType(TabObject, RDTabPage.RDTabPage))
                    Me.TabControlMain.TabPages.Remove(TabObject)
                End If
            Next
            ' Called once after all removals, with only the placeholder tab possibly left.
            Me.CheckPlusTabNewPage()
        End If
    End Sub
    ''' <summary>
    ''' Same as closing all tabs, except the selected tab is skipped both in the connection
    ''' check and in the removal.
    ''' </summary>
    Private Sub CloseAllTabsExceptActiveTabToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseAllTabsExceptActiveTabToolStripMenuItem.Click
        'Close All Tabs Except
        Dim boolCloseAll As Boolean = True

        'Looking if we have to warn the user when closing tab
        If My.Settings.WarnClosingTab Then
            'Looping through each tabs to find if one of them is connected to MSTSC
            For Each TabObject As TabPage In Me.TabControlMain.TabPages
                ' A connected active tab never triggers the prompt because it is not closed.
                If Not TabObject.Text = "   +" And TabObject IsNot Me.TabControlMain.SelectedTab Then
                    If CType(TabObject, RDTabPage.RDTabPage).RDPConn.IsConnected Then
                        'One of the tab is connected to MSTSC.  Need to confirm with the user before closing tabs
                        If MsgBox("You are currently connected to one or more Remote Desktop sessions.  Are you sure you want to continue?", _
                        MsgBoxStyle.YesNo, "Close all tabs except active tab: Are you sure?") = MsgBoxResult.No Then
                            'User has select to cancel the closure.  Stop the process.
                            boolCloseAll = False
                            Exit For
                        Else
                            'User want to continue 
                            Exit For
                        End If
                    End If
                End If
            Next

        End If

        If boolCloseAll Then
            'User want to close all the tabs except the active tab.
            'Suspend all timers and disconnect active TS connections
            For Each TabObject As TabPage In Me.TabControlMain.TabPages
                If Not TabObject.Text = "   +" And TabObject IsNot Me.TabControlMain.SelectedTab Then
                    CType(TabObject, RDTabPage.RDTabPage).RDPConn.SuspendTimersAndDisconnect()
                    Me._tabCache.Enqueue(CType(TabObject, RDTabPage.RDTabPage))
                    Me.TabControlMain.TabPages.Remove(TabObject)
                End If
            Next
            Me.CheckPlusTabNewPage()
        End If
    End Sub
#End Region
#Region "  Help   "
    ''' <summary>
    ''' The suffix names the Remote Desktop client control class that matches the detected RDP
    ''' version.
    ''' </summary>
    Private Sub AboutRemoteDesktopTabsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutRemoteDesktopTabsToolStripMenuItem.Click

        Dim str As String = ""
        Select Case Me._RDPVersion
            Case RDPProp.Enums.RDPVersionType.Win2000SP4_MSTSC
                str = " (AxMsRdpClient5)"
            Case RDPProp.Enums.RDPVersionType.XPSP3_MSTSC
                str = " (AxMsRdpClient4)"
            Case RDPProp.Enums.RDPVersionType.Vista_MSTSC
                str = " (AxMsRdpClient3)"
            Case RDPProp.Enums.RDPVersionType.Win7RC_MSTSC
                str = " (AxMsRdpClient2)"
            Case Else
                ' Any version not listed, including an undetected one, shows "(Not
                ' Available)".
                str = " (Not Available)"
        End Select
        'Opening the About Dialog Box
        Dim objAbout As New About(My.Application.RDPVersionString & str)

        objAbout.ShowDialog()
        objAbout.Dispose()

    End Sub
#End Region
#Region " New Tab Placement "
    Private Sub NewTabsOnrightToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewTabsOnrightToolStripMenuItem.Click

        Me.NewTabsOnrightToolStripMenuItem.Checked = True
        Me.NewTabsOnleftToolStripMenuItem.Checked = False
        My.Settings.NewTabsOnRight = True
    End Sub
    Private Sub NewTabsOnleftToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewTabsOnleftToolStripMenuItem.Click

        Me.NewTabsOnrightToolStripMenuItem.Checked = False
        Me.NewTabsOnleftToolStripMenuItem.Checked = True
        My.Settings.NewTabsOnRight = False
    End Sub
#End Region
#Region " Tabs OverFlow "
    ''' <summary>
    ''' Stacking means a multiline tab strip; the menu checks and the stored setting are kept
    ''' opposite to the scroll option.
    ''' </summary>
    Private Sub TabsstackOnOverflowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TabsstackOnOverflowToolStripMenuItem.Click

        Me.TabControlMain.Multiline = True
        Me.TabsstackOnOverflowToolStripMenuItem.Checked = True
        Me.TabsScrollOnOverflowToolStripMenuItem.Checked = False
        'Save the current settings
        My.Settings.TabsScrollOnOverflow = False
    End Sub
    Private Sub TabsScrollOnOverflowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TabsScrollOnOverflowToolStripMenuItem.Click

        Me.TabControlMain.Multiline = False
        Me.TabsstackOnOverflowToolStripMenuItem.Checked = False
        Me.TabsScrollOnOverflowToolStripMenuItem.Checked = True
        'Save the current settings
        My.Settings.TabsScrollOnOverflow = True
    End Sub
#End Region
#Region " Tabs Width "
    ''' <summary>
    ''' A TabsWidth of 0 stands for automatic width; any other value is a fixed width in pixels.
    ''' </summary>
    Private Sub AutoTabWidthToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AutoTabWidthToolStripMenuItem.Click

        Me.TabControlMain.SizeMode = TabSizeMode.Normal
        Me.AutoTabWidthToolStripMenuItem.Checked = True
        Me.FixedTabWidthToolStripMenuItem.Checked = False
        'Saving the settings
        My.Settings.TabsWidth = 0

    End Sub
    ''' <summary>
    ''' The dialog starts at the current tab width, and Cancel keeps both the size and the
    ''' setting.
    ''' </summary>
    Private Sub FixedTabWidthToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FixedTabWidthToolStripMenuItem.Click
        'Opening the Tabs Width Dialog
        Dim dlgTabsWidth As New TabWidth(Me.TabControlMain.ItemSize.Width)
        If dlgTabsWidth.ShowDialog <> DialogResult.Cancel Then
            'Setting the new size
            Me.TabControlMain.ItemSize = New System.Drawing.Size(Decimal.ToInt32(dlgTabsWidth.NumericUpDownWidth.Value), Me.TabControlMain.ItemSize.Height)
            'Setting the drawmode to fixed
            Me.TabControlMain.SizeMode = TabSizeMode.Fixed
            'setting the checked menu items
            Me.AutoTabWidthToolStripMenuItem.Checked = False
            ' Decimal.ToInt32 truncates, e.g. 120.7 becomes 120, and the same value goes to
            ' the control and to TabsWidth.
            Me.FixedTabWidthToolStripMenuItem.Checked = True

            'Saving the settings
            My.Settings.TabsWidth = Decimal.ToInt32(dlgTabsWidth.NumericUpDownWidth.Value)
        End If
        dlgTabsWidth.Dispose()

    End Sub
#End Region
#Region " FullScreen Options "
    Private Sub HideMenuBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HideMenuBarToolStripMenuItem.Click

        My.Settings.FullScreenHideMenuBar = True
        Me.HideMenuBarToolStripMenuItem.Checked = True
        Me.ShowMenuBarToolStripMenuItem.Checked = False
    End Sub
    Private Sub ShowMenuBarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShowMenuBarToolStripMenuItem.Click

        My.Settings.FullScreenHideMenuBar = False
        Me.HideMenuBarToolStripMenuItem.Checked = False
        Me.ShowMenuBarToolStripMenuItem.Checked = True
    End Sub
    ''' <summary>
    ''' A Sizable border means the window is not full screen; any other border style is taken as
    ''' full screen and switched back.
    ''' </summary>
    Private Sub FullScreenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FullScreenToolStripMenuItem.Click
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable Then
            FullScreen(True)
        Else
            FullScreen(False)
        End If
    End Sub
#End Region
#Region " Prompt When Closing "
    ''' <summary>
    ''' Flip the setting, then mirror it into the check mark so both stay in step.
    ''' </summary>
    Private Sub PromptWhenClosingApplicationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PromptWhenClosingApplicationToolStripMenuItem.Click
        My.Settings.WarnClosingApplication = Not My.Settings.WarnClosingApplication
        PromptWhenClosingApplicationToolStripMenuItem.Checked = My.Settings.WarnClosingApplication
    End Sub
    Private Sub PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem.Click
        My.Settings.WarnClosingTab = Not My.Settings.WarnClosingTab
        PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem.Checked = My.Settings.WarnClosingTab

    End Sub
#End Region
#Region "  RDP Session Menu Items (Context equals 'RDPSession', Items equals 'Connect, Disconnect, etc')  "
    ''' <summary>
    ''' The four session items below and CloseActiveTab act on the selected tab. When no tab is
    ''' selected or it is the placeholder, the cast throws and the empty Catch turns the click
    ''' into a no-op.
    ''' </summary>
    Private Sub SaveToFavoritesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToFavoritesToolStripMenuItem.Click
        'Save to favorites on the correct tab
        Try
            CType(CType(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn, RDPControl.RDPControl).CallSaveToFavorites()
        Catch
        End Try
    End Sub
    Private Sub ConnectToToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ConnectToToolStripMenuItem.Click
        'Connect To on the correct tab
        Try
            CType(CType(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn, RDPControl.RDPControl).CallConnectTo()
        Catch
        End Try
    End Sub
    Private Sub ReconnectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReconnectToolStripMenuItem.Click
        'Reconnect on the correct tab
        Try
            CType(CType(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn, RDPControl.RDPControl).CallReconnect()
        Catch
        End Try
    End Sub
    Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DisconnectToolStripMenuItem.Click
        'Disconnect on the correct tab
        Try
            CType(CType(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn, RDPControl.RDPControl).CallDisconnect()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Handles both Close Active Tab menu items.
    ''' </summary>
    Private Sub CloseActiveTabToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CloseActiveTabToolStripMenuItem.Click, CloseActiveTabToolStripMenuItem1.Click
        'Close Active Tab
        Try
            CType(CType(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn, RDPControl.RDPControl).CallClose()
        Catch

        End Try
    End Sub
#End Region
#Region " Check For Updates "
    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click

        'Displaying the Check For Updates Menu
        Dim lngTmp As New System.Version(System.Windows.Forms.Application.ProductVersion)
        Dim objCheck As New RDTabsUpdate.CheckForUpdate(lngTmp.Major, lngTmp.Minor, lngTmp.Build, My.Settings.UpdateURL)
        objCheck.ShowDialog()
        objCheck.Dispose()

    End Sub

#End Region
#Region " Save Passwords "
    Private Sub SavePasswordsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SavePasswordsToolStripMenuItem.Click

        ' Group policy is checked first; when it blocks the setting, the user's choice is
        ' never asked for.
        If Not PolicyCheck.IsSavePasswordDisabledByPolicy Then
            'Group policy check has determined that we can change the value of the save password
            If Not My.Settings.SavePasswords Then
                'Setting switched from disabled to enabled, need to inform user of possible hacking
                'He is now informed, so start saving passwords in the config file.
                If MsgBox("Warning!  Passwords are saved in clear text in the RD Tabs configuration file.  Although by default this file is protected from other users (except administrators) because it is located in the ""Application Data"" folder of your profile, passwords can still be recovered or stolen using many different ""hacking"" methods.  Are you SURE you want to enable the saving of passwords in favorites?  If you select ""yes"" it is highly recommended that you use Microsoft's Encrypting Filesystem (EFS) on the ""Contoso Software"" folder in your ""Application Data"" folder.", MsgBoxStyle.YesNo, "Warning!  Are you sure?") = MsgBoxResult.Yes Then
                    'User is sure, turn on password saving
                    My.Settings.SavePasswords = True
                    ' The application setting and the favorites collection carry separate
                    ' SavePasswords flags and are always set together.
                    My.Settings.FavoritesCollection.SavePasswords = True
                End If
            Else
                'Passwords saving is being disabled, warn user that passwords in config files will be cleared
                If MsgBox("Warning!  This will remove all passwords from the RD Tabs configuration file.  Please note that this will only clear passwords for the current version of RD Tabs.  You will need to manually delete all ""user.config"" files from older or beta versions of RD Tabs to remove all passwords (located in the ""Contoso Software"" folder in your profile's ""Application Data"" folder).  Are you sure you want to proceed?", MsgBoxStyle.YesNo, "Warning!  Are you sure?") = MsgBoxResult.Yes Then
                    'Remove passwords from config file by setting the global properties to false, which will use the localized property.
                    My.Settings.SavePasswords = False
                    ' Answering No at either prompt leaves both flags as they were.
                    My.Settings.FavoritesCollection.SavePasswords = False
                End If
            End If
            ' The check mark follows the setting, so it stays correct whichever way the user
            ' answered.
            SavePasswordsToolStripMenuItem.Checked = My.Settings.SavePasswords
        Else
            ' Under policy the setting is forced off and the menu item disabled, so it cannot
            ' be turned on again in this session.
            MsgBox("Policy has been set by the administrator which prevents changing the ""Save Passwords"" setting.", MsgBoxStyle.Exclamation, "Cannot change setting")
            'Set everything to disabled based on settings
            My.Settings.SavePasswords = False
            My.Settings.FavoritesCollection.SavePasswords = False
            SavePasswordsToolStripMenuItem.Enabled = False
            SavePasswordsToolStripMenuItem.Text = "&Save Passwords (Disabled by Group Policy)"
        End If

        'Save Settings
        My.Settings.Save()
    End Sub

#End Region
#Region " Automatically Check for Updates "
    Private Sub AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem.Click

        ' The check mark is flipped here and then used as the source for AutoUpdateCheck.
        AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem.Checked = Not AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem.Checked
        My.Settings.AutoUpdateCheck = AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem.Checked

        If My.Settings.AutoUpdateCheck Then
            TimerAutoCheck.Start()
        Else
            ' Stopping the timer alone would leave an earlier update notice on screen, so the
            ' update icon and its tooltip are hidden as well.
            TimerAutoCheck.Stop()
            'Disable and Hide the picture Box
            PictureBoxUpdate.Enabled = False
            PictureBoxUpdate.Visible = False
            ToolTipUpdate.Hide(PictureBoxUpdate)
        End If

    End Sub
#End Region
#Region " Help "
    Private Sub HelpToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpToolStripMenuItem.Click
        Try
            ' The help file is looked up next to the executable; if it is missing or cannot
            ' open, the exception text is shown to the user.
            Process.Start(My.Application.Info.DirectoryPath + "\RDTabsHelp.chm")
        Catch ex As Exception
            MsgBox("Cannot open RD Tabs Help: " & ex.Message, MsgBoxStyle.Exclamation, "RD Tabs Help")
        End Try
    End Sub
#End Region
#End Region
#Region "  FullScreen QuickAccess Bar  "
    ''' <summary>
    ''' Same toggle as the Full Screen menu item, using the border style as the current state.
    ''' </summary>
    Private Sub PictureBoxFullScreen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBoxFullScreen.Click
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable Then
            FullScreen(True)
        Else
            FullScreen(False)
        End If
    End Sub
    Private Sub PictureBoxFullScreen_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles PictureBoxFullScreen.MouseEnter
        Me.PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen_light
    End Sub
#End Region

End Class
