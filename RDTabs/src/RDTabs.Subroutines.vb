' Runs the main window of a tabbed remote desktop client. On load it restores the window geometry
' and menu check marks from My.Settings, rebuilds the Favorites menu and can start an update-check
' timer. Each tab is an RDTabPage whose RDPConn events are wired to the form's handlers in
' NewRDTabPage. Closed tabs are disconnected and queued in _tabCache, and AddNewTabPage reuses
' them before it creates new ones. The move and resize handlers write geometry back to My.Settings
' only once My.Application.FinishedLoading is set at the end of load, so the values assigned while
' restoring are not recorded again. The update check runs on a low-priority background thread and
' returns to the UI thread through Invoke.
#Region "Option and Imports Statements"

Option Strict On
Option Explicit On

Imports System
Imports System.Collections
Imports System.Drawing
Imports System.Windows.Forms

#End Region

Partial Public Class RDTabs
    Inherits System.Windows.Forms.Form

#Region "Class-Scope Subroutines"

    ''' <summary>
    ''' Enables the connection menu items from the selected tab's RDPConn flags and copies its
    ''' reconnect caption. A tab captioned "   +" is skipped before any DirectCast is reached. Under
    ''' On Error Resume Next, a failing statement is skipped and the remaining items are still
    ''' updated.
    ''' </summary>
    Private Sub CheckTabMenuItems()
        On Error Resume Next
        If TabControlMain.SelectedTab IsNot Nothing AndAlso TabControlMain.SelectedTab.Text <> "   +" Then
            SaveToFavoritesToolStripMenuItem.Enabled = DirectCast(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn.SaveToFavorites
            ConnectToToolStripMenuItem.Enabled = DirectCast(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn.ConnectTo
            ReconnectToolStripMenuItem.Enabled = DirectCast(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn.Reconnect
            DisconnectToolStripMenuItem.Enabled = DirectCast(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn.Disconnect
            ReconnectToolStripMenuItem.Text = DirectCast(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn.ReconnectText
        End If
    End Sub

    Private Sub FullScreen(ByVal enabled As Boolean)

        ' The Static initializer runs only on the first call, and the value then persists between
        ' calls. Exiting full screen restores whatever state was stored here on entry.
        Static statedummyobject As FormWindowState = My.Settings.WindowState

        If enabled Then
            If My.Settings.FullScreenHideMenuBar Then
                PanelMenu.Visible = False
                PanelMenu.Enabled = False
            End If

            ' Captures the state from before full screen, before the border and state change. For
            ' example, a window that was Maximized returns to Maximized on exit.
            statedummyobject = WindowState
            FormBorderStyle = FormBorderStyle.None
            ' Passing through Normal makes the maximize apply afresh after the border change, even
            ' when the window was already maximized.
            WindowState = FormWindowState.Normal
            WindowState = FormWindowState.Maximized

            My.Settings.WindowFullScreen = True
            ' RDTabs_Resize records Maximized while the state changes above. This puts the
            ' captured state back, so the setting holds the window state from outside full screen.
            My.Settings.WindowState = statedummyobject

            ' The full-screen picture boxes are shown and enabled only while the border is hidden.
            FullScreenToolStripMenuItem.Text = "Exit &Full Screen"
            PictureBoxFSExitRDTabs.Enabled = True
            PictureBoxFSExitRDTabs.Visible = True
            PictureBoxFSMinimize.Enabled = True
            PictureBoxFSMinimize.Visible = True
            PictureBoxFSHideMenuBar.Enabled = True
            PictureBoxFSHideMenuBar.Visible = True
        Else
            ' Exiting always shows the menu panel again, whatever FullScreenHideMenuBar says.
            PanelMenu.Visible = True
            PanelMenu.Enabled = True

            FormBorderStyle = FormBorderStyle.Sizable
            ' Going through Normal before restoring also lets the sizable border redraw before the
            ' saved state is applied.
            WindowState = FormWindowState.Normal ' Needed to fix a display bug; otherwise the minimize/resize/close buttons disappear in Aero themes
            WindowState = statedummyobject

            My.Settings.WindowFullScreen = False
            My.Settings.WindowState = statedummyobject

            FullScreenToolStripMenuItem.Text = "&Full Screen"
            PictureBoxFSExitRDTabs.Enabled = False
            PictureBoxFSExitRDTabs.Visible = False
            PictureBoxFSMinimize.Enabled = False
            PictureBoxFSMinimize.Visible = False
            PictureBoxFSHideMenuBar.Enabled = False
            PictureBoxFSHideMenuBar.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Replaces the combo box's items with the MRUList entries in list order. A Nothing list leaves
    ''' the box empty.
    ''' </summary>
    Private Sub UpdateMRU(ByVal MRUList As ArrayList)
        ComboBoxConnectToNewTab.Items.Clear()
        Dim server As String
        If MRUList IsNot Nothing Then
            For Each server In MRUList
                ComboBoxConnectToNewTab.Items.Add(server)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the favorites folder tree depth-first as nested menu items, keeping the order of
    ''' Children. Only folders are created here. PutFavoriteInFolder later places each favorite by
    ''' matching these captions.
    ''' </summary>
    Private Sub AddToFavoriteFolder( _
      ByRef curMenuFolder As System.Windows.Forms.ToolStripMenuItem, _
      ByRef curFavFolder As RDPFavorites.FavoritesFolder _
    )
        If curFavFolder.Children IsNot Nothing Then
            Dim childFolder As RDPFavorites.FavoritesFolder
            Dim curChildMenuFolder As System.Windows.Forms.ToolStripMenuItem
            For Each childFolder In curFavFolder.Children
                curChildMenuFolder = New Windows.Forms.ToolStripMenuItem(childFolder.FolderName)
                curChildMenuFolder.Image = My.Resources.shell32_dll_Ico8_ico_Ico1
                curMenuFolder.DropDownItems.Add(curChildMenuFolder)
                AddToFavoriteFolder(curChildMenuFolder, childFolder)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Drops a leading "ROOT" element. For example, {"ROOT","Work","Lab"} becomes {"Work","Lab"}.
    ''' The match is case-sensitive. The result is Nothing for Nothing, for fewer than two elements
    ''' (so {"ROOT"} alone gives Nothing), or for a first element that is not "ROOT".
    ''' </summary>
    Private Function StripRootNode(ByVal pathArray() As String) As String()
        If pathArray IsNot Nothing AndAlso pathArray.Length >= 2 AndAlso pathArray(0) = "ROOT" Then
            ' A VB array declaration gives the upper bound, so this holds Length - 1 elements.
            Dim answer(pathArray.Length - 2) As String
            For i As Integer = 0 To answer.Length - 1
                answer(i) = pathArray(i + 1)
            Next
            Return answer
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Follows pathArray down the menu, matching each segment case-insensitively against items
    ''' whose exact type is ToolStripMenuItem. Favorite items, being another type, are never
    ''' descended into. When the path runs out (Nothing or empty), the favorite gets its icon, is
    ''' added and has its launch event hooked. Example: {"Work","Lab"} finds "Work", recurses with
    ''' {"Lab"}, finds "Lab", then recurses with Nothing and adds the favorite there. It returns
    ''' False without adding anything if a segment has no matching folder.
    ''' </summary>
    Private Function PutFavoriteInFolder( _
      ByRef curMenuFolder As System.Windows.Forms.ToolStripMenuItem, _
      ByRef favorite As RDPFavorites.ToolStripMenuItem_Favorite, _
      ByVal pathArray() As String _
    ) As Boolean
        If pathArray Is Nothing OrElse pathArray.Length <= 0 Then
            favorite.Image = My.Resources.favorite1
            favorite.ImageTransparentColor = Color.Transparent
            curMenuFolder.DropDownItems.Add(favorite)
            AddHandler favorite.Click_LaunchFavorite, AddressOf Me.FavoriteHandler_Click
            Return True
        ElseIf pathArray.Length > 0 Then
            ' The loop returns on the first matching caption, so a later folder with the same name
            ' is never searched.
            For Each item As Object In curMenuFolder.DropDownItems
                If item.GetType() Is GetType(Windows.Forms.ToolStripMenuItem) AndAlso DirectCast(item, Windows.Forms.ToolStripMenuItem).Text.ToUpper = pathArray(0).ToUpper Then
                    If pathArray.Length >= 2 Then
                        ' subPath is pathArray without its first element. A three-element path
                        ' gives bound 1, which is two elements.
                        Dim subPath(pathArray.Length - 2) As String
                        Dim i As Integer
                        For i = 0 To subPath.Length - 1
                            subPath(i) = pathArray(i + 1)
                        Next
                        Return Me.PutFavoriteInFolder(DirectCast(item, Windows.Forms.ToolStripMenuItem), favorite, subPath)
                    Else
                        Return Me.PutFavoriteInFolder(DirectCast(item, Windows.Forms.ToolStripMenuItem), favorite, Nothing)
                    End If
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Clears and refills the Favorites menu: the manage item first, then the folder tree, then
    ''' each favorite in SortedFavoritesList order. An exception stops the rebuild and leaves the
    ''' menu only partly filled.
    ''' </summary>
    Private Sub RebuildFavoritesMenu()
        Dim separatorRequired As Boolean = False
        Dim pathArray() As String = Nothing

        ' Copied before the collection is read, so the collection carries the current setting
        ' while the menu is built.
        My.Settings.FavoritesCollection.SavePasswords = My.Settings.SavePasswords

        FavoritesToolStripMenuItem.DropDownItems.Clear()

        FavoritesToolStripMenuItem.DropDownItems.Add(itemManageFavorites)

        ' A separator after the manage item is added only when folders exist. Setting the flag
        ' True then stops the favorites loop from adding a second one.
        If My.Settings.FavoritesFolders.ChildrenCount > 0 Then
            FavoritesToolStripMenuItem.DropDownItems.Add(New System.Windows.Forms.ToolStripSeparator)
            separatorRequired = True
        End If

        AddToFavoriteFolder(FavoritesToolStripMenuItem, My.Settings.FavoritesFolders)

        Try
            For Each connProps As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.SortedFavoritesList
                Dim newFavoritesMenuItem As New RDPFavorites.ToolStripMenuItem_Favorite(connProps)

                ' The flag is False only until something follows the manage item, so at most one
                ' separator is added here, before the first favorite.
                If Not separatorRequired Then
                    FavoritesToolStripMenuItem.DropDownItems.Add(New ToolStripSeparator)
                End If

                pathArray = Me.StripRootNode(connProps.GetFavoriteFolderPathArray)
                ' A favorite whose stored path is missing, has no folder part, or names a folder
                ' that does not exist falls back to the top level.
                If pathArray Is Nothing OrElse Not Me.PutFavoriteInFolder(FavoritesToolStripMenuItem, newFavoritesMenuItem, pathArray) Then
                    ' Records the top-level location on the connection properties. The call with
                    ' Nothing then adds the favorite at the menu root, and that call always
                    ' succeeds.
                    connProps.encodedFavoriteFolderPath = "ROOT"
                    Me.PutFavoriteInFolder(FavoritesToolStripMenuItem, newFavoritesMenuItem, Nothing)
                End If

                separatorRequired = True
            Next
        Catch ex As Exception
            ' The error box appears only if a separator was added, which means folders exist or at
            ' least one favorite was processed. A failure before that point is silent.
            If (separatorRequired) Then
                MsgBox("An error occurred while loading your favorites.  The RDTabs configuration may be corrupt!  Details: " & ex.Message, MsgBoxStyle.Critical, "Error loading favorites")
            End If
            Return
        End Try

    End Sub

    ''' <summary>
    ''' TabCount counts every page, including the final page. At the limit a message is shown.
    ''' Otherwise a cached or newly built tab is reset from DefaultConnection, inserted and
    ''' selected.
    ''' </summary>
    Private Sub AddNewTabPage()
        If TabControlMain.TabCount >= My.Settings.MaxConcurrentTabs Then
            MsgBox("Due to limitations in the Remote Desktop ActiveX control, RD Tabs cannot open more than " & My.Settings.MaxConcurrentTabs.ToString & " concurrent tabs. We apologize for the inconvenience. Hopefully newer versions of the ActiveX control will interoperate more smoothly with RD Tabs.", MsgBoxStyle.Exclamation, "Cannot open more than " & My.Settings.MaxConcurrentTabs.ToString & " tabs")
            ' At the limit with the last page selected, selection moves back one. For example,
            ' with five pages at index 4, it moves to index 3.
            If TabControlMain.SelectedIndex >= TabControlMain.TabCount - 1 Then
                TabControlMain.SelectedIndex = TabControlMain.TabCount - 2
            End If
        Else
            Dim newTab As RDTabPage.RDTabPage

            If _tabCache.Count >= 1 Then
                ' Use a precreated tab from the cache
                newTab = _tabCache.Dequeue
                newTab.Text = "(New Tab)"
            Else
                newTab = NewRDTabPage()
            End If

            ' Blanks the names on the shared DefaultConnection settings object itself, so every
            ' new tab starts without a server or favorite name.
            My.Settings.DefaultConnection.serverName = ""
            My.Settings.DefaultConnection.favoriteName = ""

            newTab.RDPConn.Reset(My.Settings.DefaultConnection, False, My.Settings.MRUServers.MRUList)
            newTab.RDPConn.InlineAutoComplete = My.Settings.InlineAutocomplete

            If My.Settings.NewTabsOnRight Then
                ' Inserting at Count - 1 keeps the final page last. For example, pages A, B, + put
                ' the new tab at index 2, before "+".
                TabControlMain.TabPages.Insert(TabControlMain.TabPages.Count - 1, newTab)
            Else
                TabControlMain.TabPages.Insert(0, newTab)
            End If
            TabControlMain.SelectedTab = newTab

            ' Each added tab overwrites the application-wide version string with its own.
            My.Application.RDPVersionString = newTab.VersionString
        End If
    End Sub

    ''' <summary>
    ''' Only the first tab is built with KeyUnknown. Its detected Version is cached in _RDPVersion
    ''' and passed to later tabs, and detection repeats if it stays KeyUnknown. Tabs reused from
    ''' _tabCache keep the handlers attached here, so they are not wired a second time.
    ''' </summary>
    Private Function NewRDTabPage() As RDTabPage.RDTabPage

        Dim newTab As RDTabPage.RDTabPage
        If _RDPVersion = RDPProp.Enums.RDPVersionType.KeyUnknown Then
            newTab = New RDTabPage.RDTabPage("(New Tab)", RDPProp.Enums.RDPVersionType.KeyUnknown)
            _RDPVersion = newTab.Version
        Else
            newTab = New RDTabPage.RDTabPage("(New Tab)", _RDPVersion)
        End If

        newTab.Padding = New Padding(0) ' Fix 0x86 crashes
        AddHandler newTab.RDPConn.CloseTabClicked, AddressOf Me.TabCloseHandler
        AddHandler newTab.RDPConn.SetFocusToMeNow, AddressOf Me.SetFocusHandler
        AddHandler newTab.RDPConn.TitleBarChanged, AddressOf Me.TabTitleChangedHandler
        AddHandler newTab.RDPConn.SaveToFavoritesClicked, AddressOf Me.TabSaveToFavoritesHandler
        AddHandler newTab.RDPConn.AddToMRUServers, AddressOf Me.AddToMRUServersHandler
        AddHandler newTab.RDPConn.ConnectionMenuChanged, AddressOf Me.TabMenuChangedHandler
        AddHandler newTab.RDPConn.BadConnection, AddressOf Me.BadConnectionHandler

        Return newTab

    End Function

#End Region

#Region "Class-Scope Event Handlers"

    ''' <summary>
    ''' No selected tab, or a page that is not an RDTabPage, makes the cast or the Focus call throw.
    ''' The exception is swallowed.
    ''' </summary>
    Private Sub RDTabs_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            DirectCast(TabControlMain.SelectedTab, RDTabPage.RDTabPage).Focus()
            DirectCast(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn.Focus()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The base result is returned unchanged. Escape additionally sends focus back to the selected
    ''' tab's remote control without consuming the key.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim tmpReturnVal As Boolean = MyBase.ProcessCmdKey(msg, keyData)
        If keyData = Keys.Escape Then
            Try
                DirectCast(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn.Focus()
            Catch
            End Try
        End If
        Return tmpReturnVal
    End Function

    ''' <summary>
    ''' ShuttingDown is set before the loop. With WarnClosingApplication on, the first connected tab
    ''' triggers one prompt. Yes stops checking; No clears ShuttingDown and cancels the close.
    ''' </summary>
    Private Sub RDTabs_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Application.ShuttingDown = True
        Dim curTab As TabPage

        For Each curTab In TabControlMain.TabPages
            If My.Settings.WarnClosingApplication AndAlso curTab.Text <> "   +" AndAlso DirectCast(curTab, RDTabPage.RDTabPage).RDPConn.IsConnected Then
                If MsgBox("You are currently connected to one or more Remote Desktop sessions.  Are you sure you want to exit RDTabs?", MsgBoxStyle.YesNo, "Exit: Are you sure?") = MsgBoxResult.Yes Then
                    Exit For
                Else
                    My.Application.ShuttingDown = False
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Geometry and state are restored before FullScreen(True) so that it captures the saved state.
    ''' FinishedLoading is set last so the move and resize handlers ignore these assignments.
    ''' </summary>
    Private Sub RDTabs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "RD Tabs "

        CheckPlusTabNewPage()

        ' A saved position is used only if it is roughly on the virtual screen: X from -20 up to
        ' width - 25, Y from -20 up to height - 50. With a width of 1920, X = 1900 is rejected and
        ' the designer position stays.
        If My.Settings.WindowX >= -20 AndAlso My.Settings.WindowX < SystemInformation.VirtualScreen.Width - 25 Then
            Me.Left = My.Settings.WindowX
        End If
        If My.Settings.WindowY >= -20 AndAlso My.Settings.WindowY < SystemInformation.VirtualScreen.Height - 50 Then
            Me.Top = My.Settings.WindowY
        End If
        Me.Width = My.Settings.WindowWidth
        Me.Height = My.Settings.WindowHeight
        Me.WindowState = My.Settings.WindowState
        If My.Settings.WarnClosingApplication Then
            PromptWhenClosingApplicationToolStripMenuItem.Checked = True
        End If
        If My.Settings.WarnClosingTab Then
            PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem.Checked = True
        End If
        If My.Settings.FullScreenHideMenuBar Then
            HideMenuBarToolStripMenuItem.Checked = True
            ShowMenuBarToolStripMenuItem.Checked = False
        Else
            HideMenuBarToolStripMenuItem.Checked = False
            ShowMenuBarToolStripMenuItem.Checked = True
        End If
        If My.Settings.WindowFullScreen Then
            FullScreen(True)
        End If

        RebuildFavoritesMenu()

        If My.Settings.NewTabsOnRight Then
            NewTabsOnrightToolStripMenuItem.Checked = True
            NewTabsOnleftToolStripMenuItem.Checked = False
        Else
            NewTabsOnrightToolStripMenuItem.Checked = False
            NewTabsOnleftToolStripMenuItem.Checked = True
        End If
        If My.Settings.TabsScrollOnOverflow Then
            TabControlMain.Multiline = False
            TabsstackOnOverflowToolStripMenuItem.Checked = False
            TabsScrollOnOverflowToolStripMenuItem.Checked = True
        Else
            TabControlMain.Multiline = True
            TabsstackOnOverflowToolStripMenuItem.Checked = True
            TabsScrollOnOverflowToolStripMenuItem.Checked = False
        End If
        ' A TabsWidth of 0 selects automatic sizing. Any other value becomes the fixed tab width,
        ' with the height kept as is.
        If My.Settings.TabsWidth = 0 Then
            TabControlMain.SizeMode = TabSizeMode.Normal
            AutoTabWidthToolStripMenuItem.Checked = True
            FixedTabWidthToolStripMenuItem.Checked = False
        Else
            TabControlMain.ItemSize = New Size(My.Settings.TabsWidth, TabControlMain.ItemSize.Height)
            TabControlMain.SizeMode = TabSizeMode.Fixed
            AutoTabWidthToolStripMenuItem.Checked = False
            FixedTabWidthToolStripMenuItem.Checked = True
        End If

        ' When group policy disables saving passwords, the setting is forced off and saved at
        ' once, and the menu item is disabled.
        If PolicyCheck.IsSavePasswordDisabledByPolicy() Then
            If My.Settings.SavePasswords Then
                My.Settings.SavePasswords = False
                My.Settings.FavoritesCollection.SavePasswords = False
                My.Settings.Save()
            End If
            SavePasswordsToolStripMenuItem.Enabled = False
            SavePasswordsToolStripMenuItem.Text = "&Save Passwords (Disabled by Group Policy)"
        End If

        SavePasswordsToolStripMenuItem.Checked = My.Settings.SavePasswords

        AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem.Checked = My.Settings.AutoUpdateCheck
        If My.Settings.AutoUpdateCheck Then
            ' AutoUpdateDelay is in seconds and is clamped to 1 through 3600 before converting to
            ' milliseconds. For example, 0 gives 1000, 30 gives 30000 and 7200 gives 3600000.
            If My.Settings.AutoUpdateDelay < 1 Then
                TimerAutoCheck.Interval = 1000
            ElseIf My.Settings.AutoUpdateDelay > 3600 Then
                TimerAutoCheck.Interval = 3600000
            Else
                TimerAutoCheck.Interval = My.Settings.AutoUpdateDelay * 1000
            End If
            TimerAutoCheck.Start()
        End If

        My.Application.FinishedLoading = True

    End Sub

    ''' <summary>
    ''' Records the size only after the user finishes resizing, once loading is complete.
    ''' </summary>
    Private Sub RDTabs_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        If My.Application.FinishedLoading Then
            My.Settings.WindowWidth = Me.Width
            My.Settings.WindowHeight = Me.Height
        End If
    End Sub

    ''' <summary>
    ''' A minimized state is never stored, so the saved state is always Normal or Maximized.
    ''' </summary>
    Private Sub RDTabs_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If My.Application.FinishedLoading AndAlso Me.WindowState <> FormWindowState.Minimized Then
            My.Settings.WindowState = Me.WindowState
        End If
    End Sub

    Private Sub RDTabs_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        If My.Application.FinishedLoading Then
            My.Settings.WindowX = Me.Left
            My.Settings.WindowY = Me.Top
        End If
    End Sub

    ''' <summary>
    ''' In borderless mode with the menu panel hidden, a click within the top 2 pixels of the client
    ''' area brings the menu back.
    ''' </summary>
    Private Sub RDTabs_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        If Me.FormBorderStyle <> FormBorderStyle.Sizable AndAlso Not PanelMenu.Enabled AndAlso e.Y < 2 Then
            PanelMenu.Visible = True
            PanelMenu.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The first tick comes after the startup delay. From then on the interval becomes
    ''' AutoUpdateRecheckDelay hours; for example, 12 gives 43200000 ms. From 597 hours the Integer
    ''' product overflows, the exception is caught and the interval falls back to 12 hours. A value
    ''' of zero or less stops the timer after this final check.
    ''' </summary>
    Private Sub TimerAutoCheck_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerAutoCheck.Tick
        Try
            If My.Settings.AutoUpdateRecheckDelay > 0 Then
                Try
                    TimerAutoCheck.Interval = My.Settings.AutoUpdateRecheckDelay * (60 * 60 * 1000)
                Catch ex As Exception
                    TimerAutoCheck.Interval = 12 * 60 * 60 * 1000
                End Try
            Else
                TimerAutoCheck.Stop()
            End If
            ' The background check starts on every tick, whichever branch set the timer.
            _autoCheckThread = New Threading.Thread(AddressOf AutoCheckThread)
            _autoCheckThread.Priority = Threading.ThreadPriority.Lowest
            _autoCheckThread.Start()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Runs off the UI thread and passes the running version's major, minor and build numbers with
    ''' the configured URL. A non-empty result stores the URL and switches to the UI thread through
    ''' Invoke before touching the picture box. All exceptions are swallowed.
    ''' </summary>
    Private Sub AutoCheckThread()
        Try
            Dim curVersion As New Version(Application.ProductVersion)
            Dim availableUpdateURL As String = RDTabsUpdate.CheckForUpdate.DoBackgroundCheck(curVersion.Major, curVersion.Minor, curVersion.Build, My.Settings.UpdateURL)
            Dim updateDelegate As New EnableAndVisibleUpdateButtonDelegate(AddressOf EnableAndVisibleUpdateButton)
            If (availableUpdateURL.Length > 0) Then
                _autoCheckDownloadURL = availableUpdateURL
                PictureBoxUpdate.Invoke(updateDelegate)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. It shows the update icon with a 10-second tooltip and stops the
    ''' timer, so no further checks start.
    ''' </summary>
    Private Sub EnableAndVisibleUpdateButton()
        Try
            PictureBoxUpdate.Enabled = True
            PictureBoxUpdate.Visible = True
            ToolTipUpdate.Show("A new version of RD Tabs is available!" & vbCrLf & "Click on this icon to begin your download.", PictureBoxUpdate, 10000)
            TimerAutoCheck.Stop()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every tab switch so the "+" handling and the menu states follow the new selection.
    ''' </summary>
    Private Sub TabControlMain_SelectedIndexChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlMain.SelectedIndexChanged
        CheckPlusTabNewPage()
        CheckTabMenuItems()
    End Sub

#End Region

#Region "Custom RDTabs event handlers"

    ''' <summary>
    ''' After a tab is dropped, focus goes back to the selected tab's remote control; failures are
    ''' ignored.
    ''' </summary>
    Private Sub TabDragDropHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TabControlMain.DragDrop
        Try
            DirectCast(TabControlMain.SelectedTab, RDTabPage.RDTabPage).RDPConn.Focus()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The sender is the RDPControl, and its Parent is the tab page to select.
    ''' </summary>
    Private Sub SetFocusHandler(ByVal sender As Object, ByVal e As EventArgs)
        TabControlMain.SelectedTab = CType(CType(sender, RDPControl.RDPControl).Parent, TabPage)
    End Sub

    ''' <summary>
    ''' When the prompt is declined the tab stays open, but CheckPlusTabNewPage still runs.
    ''' </summary>
    Private Sub TabCloseHandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim closeFlag As Boolean = True

        If My.Settings.WarnClosingTab AndAlso CType(sender, RDPControl.RDPControl).IsConnected Then
            If MsgBox("This tab is currently connected to a remote computer. Are you sure you want to close this tab and disconnect from the active session?", MsgBoxStyle.YesNo, "Are you sure?") = MsgBoxResult.No Then
                closeFlag = False
            End If
        End If
        If closeFlag Then

            ' TabCount - 2 leaves out the final page. With pages A, B, C, + and B selected (index
            ' 1 < 2), C is selected. With C selected (index 2), selection falls back to B.
            If My.Settings.OnTabCloseSwitchFocusToTheRight AndAlso TabControlMain.SelectedIndex < (TabControlMain.TabCount - 2) Then
                Try
                    TabControlMain.SelectedIndex = TabControlMain.SelectedIndex + 1
                Catch
                End Try
            ElseIf TabControlMain.SelectedIndex > 0 Then
                Try
                    TabControlMain.SelectedIndex = TabControlMain.SelectedIndex - 1
                Catch
                End Try
            End If
            ' The control is disconnected, then its page is queued in _tabCache and removed. It
            ' keeps its event handlers, so AddNewTabPage can reuse it without wiring it again.
            CType(sender, RDPControl.RDPControl).SuspendTimersAndDisconnect()
            _tabCache.Enqueue(CType(CType(CType(sender, RDPControl.RDPControl).Parent, RDTabPage.RDTabPage), RDTabPage.RDTabPage))
            TabControlMain.TabPages.Remove(CType(CType(sender, RDPControl.RDPControl).Parent, RDTabPage.RDTabPage))
        End If
        CheckPlusTabNewPage()
    End Sub

#End Region

End Class
