' Runs the main form's window behaviour: full-screen switching and menu-bar hiding, the favorites
' menu and recent-server list, opening tabs from lists or the command line, passing focus to the
' tab manager, confirming close, and saving window geometry to My.Settings. FullScreen calls
' StickyHideMenuBar, which calls TemporarilyHideMenuBar; that method restores the bar to the
' height captured during the load handler. RebuildFavoritesMenu first detaches old handlers, then
' builds the folder tree and places each favorite into it. The Move, Resize and ResizeEnd handlers
' write settings only once the load handler sets FinishedLoading, so restoring saved geometry at
' startup does not overwrite it.
Imports NorveTec.TabPanel
Imports NorveTec.RDPControl
Imports System.Text
Imports System.Text.RegularExpressions
Imports AxMSTSCLib
Imports MSTSCLib
Imports RDPFavorites
Imports System.Configuration
Imports System.Collections.ObjectModel
Imports GlobalInputHook


Partial Public Class RDTabsMain
    Inherits System.Windows.Forms.Form

#Region " Auto Updater "

    ''' <summary>
    ''' Turns the AutoUpdateDelay setting, in seconds, into the timer interval in milliseconds,
    ''' clamped to between one second and one hour. For example, 90 gives 90000, 0 or a negative
    ''' value gives 1000, and 7200 gives 3600000. The lower clamp keeps the interval at least 1,
    ''' which Windows Forms timers require.
    ''' </summary>
    Private Sub SetAutoUpdateCheckerInterval()

        If My.Settings.AutoUpdateDelay < 1 Then
            Me.TimerAutoCheck.Interval = 1000
        ElseIf My.Settings.AutoUpdateDelay > 3600 Then
            Me.TimerAutoCheck.Interval = 3600000
        Else
            Me.TimerAutoCheck.Interval = My.Settings.AutoUpdateDelay * 1000
        End If

    End Sub

#End Region

#Region " Visual / Theming "

    ''' <summary>
    ''' Hiding only takes effect when the form is borderless, so passing True in windowed mode acts
    ''' as showing. The method swaps the three cached collapse bitmaps for the down-arrow set or the
    ''' normal set, then reapplies whichever variant (dark, light or normal) was on screen before.
    ''' </summary>
    Private Sub StickyHideMenuBar(ByVal enabled As Boolean)
        Dim hide As Boolean = enabled And (Me.FormBorderStyle = FormBorderStyle.None)
        ' These reference comparisons must happen before the cached fields are reassigned below;
        ' afterwards they would point at the new bitmaps and never match the current image.
        Dim wasDark As Boolean = Me.PictureBoxFSHideMenuBar.Image Is _collapse_dark
        Dim wasLight As Boolean = Me.PictureBoxFSHideMenuBar.Image Is _collapse_light

        If hide Then
            _isMenuHidden = True
            _collapse_normal = My.Resources.FS_Collapse_DN
            _collapse_light = My.Resources.FS_Collapse_light_DN
            _collapse_dark = My.Resources.FS_Collapse_dark_DN
            With Me.ShowHideMenuBarToolStripMenuItem
                .Text = "S&how Menu Bar"
                .Image = My.Resources.FS_Collapse_DN
            End With
            PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse_DN
        Else
            _isMenuHidden = False
            _collapse_normal = My.Resources.FS_Collapse
            _collapse_light = My.Resources.FS_Collapse_light
            _collapse_dark = My.Resources.FS_Collapse_dark
            With Me.ShowHideMenuBarToolStripMenuItem
                .Text = "&Hide Menu Bar"
                .Image = My.Resources.FS_Collapse
            End With
            PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse
        End If

        ' This overrides the image just assigned in either branch. If the old image matched
        ' neither the dark nor the light bitmap, the normal variant is used.
        If wasDark Then
            Me.PictureBoxFSHideMenuBar.Image = _collapse_dark
        ElseIf wasLight Then
            Me.PictureBoxFSHideMenuBar.Image = _collapse_light
        Else
            Me.PictureBoxFSHideMenuBar.Image = _collapse_normal
        End If

        ' Receives the computed hide value, not the raw argument, so a bordered window always gets
        ' its full menu height back.
        TemporarilyHideMenuBar(hide)

    End Sub

    ''' <summary>
    ''' Collapses PanelMenu to 1 pixel instead of hiding it, and puts PanelHiddenMenu in front.
    ''' Restoring uses _normalPanelMenuHeight, which is only captured in the load handler.
    ''' </summary>
    Private Sub TemporarilyHideMenuBar(ByVal enabled As Boolean)
        If enabled Then
            Me.PanelHiddenMenu.BringToFront()
            Me.PanelMenu.Height = 1
        Else
            Me.PanelHiddenMenu.SendToBack()
            Me.PanelMenu.Height = _normalPanelMenuHeight
        End If
    End Sub

    Private Sub FullScreen(ByVal enabled As Boolean)

        ' Resets any sticky hide first, so the menu bar is full height and the normal image set is
        ' cached before the border style changes.
        StickyHideMenuBar(False)
        'the code that makes RD Tabs fullscreen
        If enabled Then
            'anchor fullscreen thumbnail adjacent to leftmost controls instead of window menu
            Me.LabelEscapeNotify.Left = MenuStripTop.Width - _locationSysKey - 72
            ' In full screen these offsets are measured from the menu strip width less 72 pixels.
            ' For example, with a 1000-pixel strip and an offset of 100, Left becomes 828.
            Me.ComboBoxConnectToNewTab.Left = MenuStripTop.Width - _locationCombobox - 72
            Me.PictureBoxFullScreen.Left = MenuStripTop.Width - _locationFullScreen - 72
            Me.PictureBoxTabSelector.Left = MenuStripTop.Width - _locationThumbnails - 72
            Me.PictureBoxUpdate.Left = MenuStripTop.Width - _locationUpdate - 72
            Me.PictureBoxButtonSeparator.Visible = True


            ' The current state is saved so leaving full screen can restore it. Passing through
            ' Normal before Maximized forces a real maximize even when the form was already
            ' maximized, so the borderless bounds get applied.
            _lastWindowState = Me.WindowState
            Me.Hide()
            Me.FormBorderStyle = FormBorderStyle.None
            Me.WindowState = FormWindowState.Normal
            Me.WindowState = FormWindowState.Maximized
            Me.Show()

            My.Settings.WindowFullScreen = True
            ' The Resize handler stores Maximized while the state changes above; this line writes
            ' the pre-full-screen state back, so the saved state stays the windowed one.
            My.Settings.WindowState = _lastWindowState
            With FullScreenToolStripMenuItem
                .Text = "Exit &Full Screen"
            End With
            With ShowHideMenuBarToolStripMenuItem
                .Text = "&Hide Menu Bar"
                .Image = My.Resources.FS_Collapse
            End With
            PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse
            ShowHideMenuBarToolStripMenuItem.Enabled = True

            PictureBoxFSExitRDTabs.Enabled = True
            PictureBoxFSExitRDTabs.Visible = True
            PictureBoxFSExitRDTabs.BringToFront()

            PictureBoxFSMinimize.Enabled = True
            PictureBoxFSMinimize.Visible = True
            PictureBoxFSMinimize.BringToFront()

            PictureBoxFSHideMenuBar.Enabled = True
            PictureBoxFSHideMenuBar.Visible = True
            PictureBoxFSHideMenuBar.BringToFront()

            PictureBoxButtonSeparator.Enabled = True
            PictureBoxButtonSeparator.Visible = True
            PictureBoxButtonSeparator.BringToFront()

            ' Runs last because StickyHideMenuBar hides only when FormBorderStyle is None, which
            ' is now true.
            If My.Settings.FullScreenHideMenuBar Then
                StickyHideMenuBar(True)
            End If

        Else

            'anchor fullscreen thumbnail to rightmost controls instead of window menu
            Me.LabelEscapeNotify.Left = Width - _locationSysKey
            ' In windowed mode the same offsets are measured from the form width instead of the
            ' menu strip.
            Me.ComboBoxConnectToNewTab.Left = Width - _locationCombobox
            Me.PictureBoxFullScreen.Left = Width - _locationFullScreen
            Me.PictureBoxTabSelector.Left = Width - _locationThumbnails
            Me.PictureBoxUpdate.Left = Width - _locationUpdate
            Me.PictureBoxButtonSeparator.Visible = False
            'subsequent calls to :LoadLayout() fail in windowed mode due to stale property value
            'call everything again in a particular order to overcome software bug
            Me.PanelMenu.Visible = True
            Me.PanelMenu.Enabled = True

            Me.Hide()
            Me.FormBorderStyle = FormBorderStyle.Sizable
            ' Returns to the state saved when full screen was entered; if full screen was never
            ' entered, _lastWindowState keeps whatever value it already held.
            Me.WindowState = _lastWindowState
            Me.Show()

            My.Settings.WindowFullScreen = False
            ' Written again after Show so the value stored by the Resize handler during the state
            ' change is replaced.
            My.Settings.WindowState = _lastWindowState
            With FullScreenToolStripMenuItem
                .Text = "&Full Screen"
            End With
            With ShowHideMenuBarToolStripMenuItem
                .Text = "&Hide Menu Bar"
                .Image = My.Resources.FS_Collapse
            End With
            PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse
            ' The hide-menu command is disabled outside full screen, which matches
            ' StickyHideMenuBar ignoring hide requests on a bordered window.
            ShowHideMenuBarToolStripMenuItem.Enabled = False

            PictureBoxFSExitRDTabs.Enabled = False
            PictureBoxFSExitRDTabs.Visible = False
            PictureBoxFSExitRDTabs.SendToBack()

            PictureBoxFSMinimize.Enabled = False
            PictureBoxFSMinimize.Visible = False
            PictureBoxFSMinimize.SendToBack()

            PictureBoxFSHideMenuBar.Enabled = False
            PictureBoxFSHideMenuBar.Visible = False
            PictureBoxFSHideMenuBar.SendToBack()

            PictureBoxButtonSeparator.Enabled = False
            PictureBoxButtonSeparator.Visible = False
            PictureBoxButtonSeparator.SendToBack()

        End If
    End Sub

#End Region

#Region " Favorites and MRU "

    ''' <summary>
    ''' Rebuilds the combo list from scratch in the stored MRU order. If the list is Nothing, the
    ''' combo is left empty.
    ''' </summary>
    Private Sub UpdateComboBoxMRU()
        Me.ComboBoxConnectToNewTab.Items.Clear()
        If My.Settings.MRUServers.MRUList IsNot Nothing Then
            For Each server As String In My.Settings.MRUServers.MRUList
                Me.ComboBoxConnectToNewTab.Items.Add(server)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Set in the Finally block of RebuildFavoritesMenu whether the rebuild succeeds or fails, so
    ''' callers can use it to space out rebuilds.
    ''' </summary>
    Public ReadOnly Property LastFavoritesRebuild() As DateTime
        Get
            Return _lastFavoritesRebuild
        End Get
    End Property

    ''' <summary>
    ''' Walks the folders depth-first. For each child it creates a menu item keyed by the encoded
    ''' path, wires the launch and context handlers, appends the item, and then recurses into it.
    ''' Nesting therefore mirrors the Children order at every level. The ByRef parameters are never
    ''' reassigned.
    ''' </summary>
    Private Sub AddToFavoriteFolder(ByRef curMenuFolder As Windows.Forms.ToolStripMenuItem, ByRef curFavFolder As RDPFavorites.FavoritesFolder)
        Dim subFolder As RDPFavorites.FavoritesFolder
        Dim subMenu As RDPFavorites.ToolStripMenuItem_Folder

        If curFavFolder.Children IsNot Nothing Then 'safety check
            For Each subFolder In curFavFolder.Children
                subMenu = New RDPFavorites.ToolStripMenuItem_Folder(RDPProp.RDPConnectionProperties.EncodePathArray(subFolder.PathArray), subFolder.FolderName)
                AddHandler subMenu.Click_ContextMenuOpened, AddressOf Me.FolderHandler_Context
                AddHandler subMenu.Click_LaunchFolder, AddressOf Me.FolderHandler_Launch
                subMenu.Image = My.Resources.shell32_dll_Ico8_ico_Ico1
                curMenuFolder.DropDownItems.Add(subMenu)
                AddToFavoriteFolder(subMenu, subFolder)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns the path without its leading "ROOT" element; for example, {"ROOT","Servers","Lab"}
    ''' becomes {"Servers","Lab"}. It returns Nothing for a null path, for fewer than two elements
    ''' (including {"ROOT"} alone), or when the first element is not exactly "ROOT" (the check is
    ''' case-sensitive). The caller treats Nothing as top-level placement.
    ''' </summary>
    Private Function StripRootNode(ByVal pathArray() As String) As String()
        Dim strippedArray() As String
        Dim i As Integer

        If pathArray IsNot Nothing AndAlso pathArray.Length >= 2 AndAlso pathArray(0) = "ROOT" Then
            ReDim strippedArray(0 To pathArray.Length - 2)
            For i = 0 To strippedArray.Length - 1
                strippedArray(i) = pathArray(i + 1)
            Next
            Return strippedArray
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Detaches this form's handlers from a menu tree before its items are discarded, so the old
    ''' items stop referring to the form. The type tests are exact matches, so derived types are not
    ''' detected. Any exception from RemoveHandler is swallowed.
    ''' </summary>
    Public Sub RecurseRemoveFavoriteHandler(ByVal mi As Object)

        If mi.GetType Is GetType(RDPFavorites.ToolStripMenuItem_Favorite) Then
            Try
                RemoveHandler DirectCast(mi, ToolStripMenuItem_Favorite).Click_LaunchFavorite, AddressOf Me.FavoriteHandler_Launch
            Catch
            End Try
            Try
                RemoveHandler DirectCast(mi, ToolStripMenuItem_Favorite).Click_ContextMenuOpened, AddressOf Me.FavoriteHandler_Context
            Catch
            End Try
        ElseIf mi.GetType Is GetType(RDPFavorites.ToolStripMenuItem_Folder) Then
            Try
                RemoveHandler DirectCast(mi, ToolStripMenuItem_Folder).Click_LaunchFolder, AddressOf Me.FolderHandler_Launch
            Catch
            End Try
            Try
                RemoveHandler DirectCast(mi, ToolStripMenuItem_Folder).Click_ContextMenuOpened, AddressOf Me.FolderHandler_Context
            Catch
            End Try

        End If

        ' Recurses only into plain menu items and the two favorites item types; separators and
        ' other item kinds are skipped.
        If mi.GetType Is GetType(Windows.Forms.ToolStripMenuItem) OrElse mi.GetType Is GetType(RDPFavorites.ToolStripMenuItem_Favorite) OrElse mi.GetType Is GetType(RDPFavorites.ToolStripMenuItem_Folder) Then
            For Each fav In DirectCast(mi, ToolStripMenuItem).DropDownItems
                RecurseRemoveFavoriteHandler(fav)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Places a favorite by walking the path one segment at a time. A null or empty path adds the
    ''' item here with its icon and handlers and returns True. Otherwise it finds the first folder
    ''' child whose Text matches the first segment, ignoring case, and recurses with the rest of the
    ''' path. For example, {"Servers","Lab"} matches "Servers", then "Lab", then recurses with
    ''' Nothing and adds the item there. It returns False without adding anything when a level has
    ''' no match.
    ''' </summary>
    Private Function PutFavoriteInFolder(ByRef curMenuFolder As Windows.Forms.ToolStripMenuItem, ByRef favorite As RDPFavorites.ToolStripMenuItem_Favorite, ByVal pathArray() As String) As Boolean
        Dim i As Integer
        Dim subPath() As String
        Dim result As Boolean

        If pathArray Is Nothing OrElse pathArray.Length <= 0 Then
            'place here
            favorite.Image = My.Resources.favorite1
            favorite.ImageTransparentColor = Color.Transparent
            curMenuFolder.DropDownItems.Add(favorite)
            AddHandler favorite.Click_LaunchFavorite, AddressOf Me.FavoriteHandler_Launch
            AddHandler favorite.Click_ContextMenuOpened, AddressOf Me.FavoriteHandler_Context
            Return True
        End If

        If pathArray.Length > 0 Then
            For Each fav As Object In curMenuFolder.DropDownItems
                ' Matching uses the displayed folder text, so when two sibling folders differ only
                ' in case, the first one wins.
                If fav.GetType Is GetType(RDPFavorites.ToolStripMenuItem_Folder) AndAlso DirectCast(fav, ToolStripMenuItem_Folder).Text.ToUpper = pathArray(0).ToUpper Then
                    If pathArray.Length >= 2 Then
                        ReDim subPath(0 To pathArray.Length - 2)
                        For i = 0 To subPath.Length - 1
                            subPath(i) = pathArray(i + 1)
                        Next

                        result = PutFavoriteInFolder(DirectCast(fav, ToolStripMenuItem), favorite, subPath)
                        Return result

                    Else

                        result = PutFavoriteInFolder(DirectCast(fav, ToolStripMenuItem), favorite, Nothing)
                        Return result

                    End If
                End If
            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' Runs in a fixed order: sync the password flag, detach the old handlers, clear the menu, add
    ''' the manage item, build the folder tree, then place each favorite from the sorted list. A
    ''' favorite whose folder path cannot be resolved falls back to the top level.
    ''' </summary>
    Private Sub RebuildFavoritesMenu()

        Dim madeSeparators As Boolean = False
        Dim favoriteItem As RDPFavorites.ToolStripMenuItem_Favorite
        Dim fav As RDPProp.RDPConnectionProperties
        Dim favPathArray() As String = Nothing

        'synchronize saved passwords flag
        My.Settings.FavoritesCollection.SavePasswords = My.Settings.SavePasswords

        'remember to remove handlers from stale favorites
        RecurseRemoveFavoriteHandler(Me.FavoritesToolStripMenuItem)
        ' Clearing happens only after the handlers are detached, because once the items are
        ' removed from the menu they can no longer be walked.
        FavoritesToolStripMenuItem.DropDownItems.Clear()

        With FavoritesToolStripMenuItem.DropDownItems
            .Add(Me.itemManageFavorites)
            ' A separator is added here only when folders exist. Otherwise madeSeparators stays
            ' False and the loop adds one before the first favorite.
            If My.Settings.FavoritesFolders.ChildrenCount > 0 Then
                .Add(New Windows.Forms.ToolStripSeparator)
                madeSeparators = True
            End If
        End With

        'recurse through folder structure 
        AddToFavoriteFolder(FavoritesToolStripMenuItem, My.Settings.FavoritesFolders)

        'second pass for non-foldered connections
        Try
            For Each fav In My.Settings.FavoritesCollection.SortedFavoritesList
                favoriteItem = New RDPFavorites.ToolStripMenuItem_Favorite(fav)

                ' After the first favorite madeSeparators becomes True, so at most one separator
                ' is added inside the loop.
                If madeSeparators = False Then
                    FavoritesToolStripMenuItem.DropDownItems.Add(New Windows.Forms.ToolStripSeparator())
                End If

                ' A path that does not start with ROOT, or has no subfolder, yields Nothing and
                ' goes straight to top-level placement.
                favPathArray = StripRootNode(fav.GetFavoriteFolderPathArray)
                If favPathArray IsNot Nothing Then
                    'there is a complete path including ROOT node, with subfolders
                    If PutFavoriteInFolder(FavoritesToolStripMenuItem, favoriteItem, favPathArray) Then GoTo ItemPlaced
                End If

                ' The favorite's own folder path is rewritten to ROOT, so a favorite that pointed
                ' at a missing folder now records the top level.
                fav.EncodedFavoriteFolderPath = "ROOT"
                PutFavoriteInFolder(FavoritesToolStripMenuItem, favoriteItem, Nothing)
' Reached directly when nested placement succeeds, skipping the ROOT fallback.
ItemPlaced:
                madeSeparators = True

            Next

        Catch ex As Exception
            ' The error box appears only when folders existed or at least one favorite had already
            ' been placed. For example, with no folders, an exception on the first favorite is
            ' swallowed silently.
            If madeSeparators = True Then MessageBox.Show("An error occurred while loading your favorites.  The RDTabs configuration may be corrupt!  Details: " & ex.Message, "Error loading favorites", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'ensure new invocations are not called too often or excessively 
            _lastFavoritesRebuild = System.DateTime.Now
        End Try

    End Sub

#End Region

#Region "More New Tabs"

    ''' <summary>
    ''' Disposes the tab manager but leaves the field set, so later null checks on TabManagerMain
    ''' still pass.
    ''' </summary>
    Public Sub ForcedTabCleanup()
        Me.TabManagerMain.Dispose()
    End Sub

    ''' <summary>
    ''' Creates one tab per entry, in list order, and applies the same autoStart value to every tab.
    ''' </summary>
    Public Sub StartNewTabsFromList(ByVal tabsList As List(Of RDPProp.RDPConnectionProperties), ByVal autoStart As Boolean)

        For Each tab As RDPProp.RDPConnectionProperties In tabsList
            Me.TabManagerMain.CreateTab(Nothing, True, tab, autoStart, False, False)
        Next

    End Sub

    ''' <summary>
    ''' Control.Invoke runs the handler on the form's UI thread and blocks the caller until it
    ''' finishes, so another thread can pass command lines safely.
    ''' </summary>
    Public Sub StartNewTabsFromCommandLineOnMainThread(ByVal cmdline As ReadOnlyCollection(Of String))

        Me.Invoke(New StartNewTabsFromCommandLineOnMainThreadDelegate(AddressOf StartNewTabsFromCommandLine), cmdline)

    End Sub

    Public Sub StartNewTabsFromCommandLine(ByVal cmdline As ReadOnlyCollection(Of String))

        'handle command line arguments
        Dim CL As New CommandLine(cmdline)

        ' When ProcessCommandLine returns True, no tab is opened here.
        If CL.ProcessCommandLine = False Then
            'command line valid and we are not exiting
            StartNewTabsFromList(CL.StartConnections, CL.AutoStart)
        End If

    End Sub

#End Region

    ''' <summary>
    ''' On activation the tab manager is marked active, focus is pushed to the splitter's top
    ''' control and then to the active page, and all tab panels are refreshed.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As System.EventArgs)
        MyBase.OnActivated(e)

        If Me.TabManagerMain IsNot Nothing Then
            Me.TabManagerMain.IsThisPanelActivated = True
            If Me.TabManagerMain.PageGroupSplitter1 IsNot Nothing Then
                Me.TabManagerMain.PageGroupSplitter1.SetFocusFromTopControl()
            End If
            If Me.TabManagerMain.ActivePage IsNot Nothing Then
                Me.TabManagerMain.ActivePage.RaiseSetFocusToMeEvent()
            End If

            Me.TabManagerMain.RefreshAllTabPanels()
        End If

    End Sub

    ''' <summary>
    ''' Clears the active flag set in OnActivated.
    ''' </summary>
    Protected Overrides Sub OnDeactivate(ByVal e As System.EventArgs)
        MyBase.OnDeactivate(e)

        If Me.TabManagerMain IsNot Nothing Then
            Me.TabManagerMain.IsThisPanelActivated = False
        End If

    End Sub

    ''' <summary>
    ''' The base handling runs first and its result is returned unchanged. Escape is therefore not
    ''' consumed here; it also moves focus to the active page.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim result As Boolean

        result = MyBase.ProcessCmdKey(msg, keyData)

        If keyData = Keys.Escape Then
            Me.TabManagerMain.FocusToActivePage()
        End If

        Return result

    End Function

    ''' <summary>
    ''' Settings are saved before the prompt, so they are kept even if closing is cancelled. Only
    ''' the first connected page triggers the question, so there is one prompt however many sessions
    ''' are open. Any answer other than No lets the close continue; No clears ShuttingDown and
    ''' cancels.
    ''' </summary>
    Private Sub RDTabs_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        My.Settings.Save()
        My.Application.ShuttingDown = True

        If My.Settings.WarnClosingApplication Then
            For Each page As Page In Me.TabManagerMain.OpenPages
                If page IsNot Nothing AndAlso page.RDPRef IsNot Nothing Then
                    If page.RDPRef.IsConnected Then
                        If MessageBox.Show("You are currently connected to one or more Remote Desktop sessions.  Are you sure you want to exit RD Tabs?", "Exit RD Tabs: Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                            Exit For
                        Else
                            My.Application.ShuttingDown = False
                            e.Cancel = True
                            Exit Sub

                        End If
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Each step appends a breadcrumb. Any failure is rethrown wrapped in a new exception whose
    ''' message carries the trace and whose InnerException is the original. Geometry is restored
    ''' before FinishedLoading is set, so the Move and Resize handlers do not rewrite settings while
    ''' it is applied.
    ''' </summary>
    Private Sub RDTabs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim breadcrumbs As New StringBuilder()

        Try
            breadcrumbs.AppendLine("RDTabs_Load: METHOD ENTERED.")

            Me.SuspendLayout()
            breadcrumbs.AppendLine("RDTabs_Load: Layout logic suspended.")

            'version identifier for titlebar
            Me.Text = "RD Tabs " & CStr(IIf(My.Application.CompiledPlatform = My.MyApplication.PlatformTypes.x64, "64 ", ""))
            breadcrumbs.AppendLine("RDTabs_Load: Titlebar set.")

            'We cannot trust the X and Y values on startup.  Sometimes these are set to 0,0 (depending on the screen resolution on exit), or the window does not become visible, or becomes inaccessible due to changing screen resolutions.
            'If inaccessible, our window is not visible from the user's perspective.
            If My.Settings.WindowX >= -20 AndAlso My.Settings.WindowX < (System.Windows.Forms.SystemInformation.VirtualScreen.Width - 25) Then Me.Left = My.Settings.WindowX
            ' A saved coordinate is used only if it falls inside the virtual screen with margins;
            ' otherwise the designer position stays. For example, with a width of 1920, X must be
            ' from -20 up to 1894, so 1900 or -32000 is ignored.
            If My.Settings.WindowY >= -20 AndAlso My.Settings.WindowY < (System.Windows.Forms.SystemInformation.VirtualScreen.Height - 50) Then Me.Top = My.Settings.WindowY
            breadcrumbs.AppendLine("RDTabs_Load: Window position set.")

            Me.Width = My.Settings.WindowWidth
            Me.Height = My.Settings.WindowHeight
            breadcrumbs.AppendLine("RDTabs_Load: Window size set.")

            Me.WindowState = My.Settings.WindowState
            breadcrumbs.AppendLine("RDTabs_Load: Window state set.")

            RebuildFavoritesMenu()
            breadcrumbs.AppendLine("RDTabs_Load: Favorites menu rebuilt.")

            ' When the policy check disables password saving, the setting is turned off both
            ' globally and in the favorites collection, and saved at once.
            If NorveTec.RemoteDesktopPolicyCheck.DisablePasswordSaving AndAlso My.Settings.SavePasswords Then
                My.Settings.SavePasswords = False
                My.Settings.FavoritesCollection.SavePasswords = False 'shouldn't be saving to favorites either
                My.Settings.Save()
            End If
            breadcrumbs.AppendLine("RDTabs_Load: Group Policy checked and applied.")

            'Enable user input hooks
            Try
                ' A hook failure is reported and recorded, but loading continues.
                _inputHook = New GlobalInputHook.UserActivityHook(My.Settings.EnableMouseHook, My.Settings.EnableKeyboardHook)
                breadcrumbs.AppendLine("RDTabs_Load: Input hook initialized (Mouse: " & My.Settings.EnableMouseHook.ToString & ", Keyboard: " & My.Settings.EnableKeyboardHook.ToString & ").")

            Catch ex As Exception
                MessageBox.Show("RD Tabs was unable to initialize user input hooks.  This may affect some features of RD Tabs.  For more information on user input hooking, click on Tools -> Options, select the General tab, and click on ""More Info"" next to the mouse and keyboard user input hook options." & vbNewLine & vbNewLine & _
                           "Returned error: " & ex.GetType.ToString & " : " & ex.Message, "Error Initializing Input Hooks", MessageBoxButtons.OK, MessageBoxIcon.Error)
                breadcrumbs.AppendLine("RDTabs_Load: Input hook initialization failed [" & ex.GetType.ToString & " : " & ex.Message & "] (Mouse: " & My.Settings.EnableMouseHook.ToString & ", Keyboard: " & My.Settings.EnableKeyboardHook.ToString & ").")
            End Try

            'Enable automatic update timer if set by user options
            If My.Settings.AutoUpdateCheck Then
                ' The interval is set before Start so the first tick uses the clamped delay.
                SetAutoUpdateCheckerInterval()
                Me.TimerAutoCheck.Start()
            End If
            breadcrumbs.AppendLine("RDTabs_Load: Automatic update timer started.")

            ' Captures the designed menu height that TemporarilyHideMenuBar restores; this must
            ' run before anything hides the bar.
            _normalPanelMenuHeight = Me.PanelMenu.Height
            breadcrumbs.AppendLine("RDTabs_Load: Normal menu bar height set.")

            'Enable task tray icon if set by user options
            Me.NotifyIconRDTabs.Visible = My.Settings.ShowIconInTaskTray
            breadcrumbs.AppendLine("RDTabs_Load: Task tray visibility set.")

            'Disable application taskbar entry if hidden
            Me.ShowInTaskbar = My.Settings.ShowInTaskBar
            breadcrumbs.AppendLine("RDTabs_Load: Taskbar visibility set.")

            'Done with initial loading sequence, init final procedures
            My.Application.FinishedLoading = True
            ' From this point the Move, Resize and ResizeEnd handlers persist geometry.
            Me.ResumeLayout()
            breadcrumbs.AppendLine("RDTabs_Load: Application loading flag unset and layout logic resumed.")

            My.Application.HideRDTabsSplashScreen()
            breadcrumbs.AppendLine("RDTabs_Load: Splashscreen hidden (if applicable).")

            Me.TimerPostLoadOptions.Start()
            breadcrumbs.AppendLine("RDTabs_Load: Post-load events timer started.")

        Catch ex As Exception
            'Add execution trace to exception handler
            Throw New Exception("-- Execution Breadcrumb (See Inner Exception for original error) --" & vbNewLine & breadcrumbs.ToString, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Width and height are saved only when a drag-resize ends, and only after loading.
    ''' </summary>
    Private Sub RDTabs_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        'remember window position and size
        If My.Application.FinishedLoading Then
            My.Settings.WindowWidth = Me.Width
            My.Settings.WindowHeight = Me.Height
        End If
    End Sub

    ''' <summary>
    ''' After loading, every non-minimized state is saved, and Minimized is never stored. When the
    ''' taskbar entry is off, minimizing hides the form instead.
    ''' </summary>
    Private Sub RDTabs_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'remember window state
        If My.Application.FinishedLoading AndAlso Me.WindowState <> FormWindowState.Minimized Then
            My.Settings.WindowState = Me.WindowState
        ElseIf My.Settings.ShowInTaskBar = False AndAlso Me.WindowState = FormWindowState.Minimized Then 'minimize to tray
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' The position is saved on every move after loading. An off-screen minimized position such as
    ''' -32000 may be stored, but the range check in the load handler ignores it.
    ''' </summary>
    Private Sub RDTabs_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        'remember window position
        If My.Application.FinishedLoading Then
            My.Settings.WindowX = Me.Left
            My.Settings.WindowY = Me.Top
        End If
    End Sub

End Class
