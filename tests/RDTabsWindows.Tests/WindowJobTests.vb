Imports System.Net.Sockets
Imports NorveTec.TabPanel
Imports RDTabs

''' <summary>The tab and window jobs of the main window: new tabs and panes, floating tabs and panels, switching,
''' full screen, session commands, captures, closing and the system-key shortcuts.</summary>
Public Class WindowJobTests

    ''' <summary>
    ''' Same shared default settings object as in the other tests, so values set here carry over to
    ''' later tests.
    ''' </summary>
    Private Shared ReadOnly Settings As RDTabs.My.MySettings = RDTabs.My.MySettings.Default

    ''' <summary>
    ''' Shortcut to the window's tab manager.
    ''' </summary>
    Private Shared Function Tabs(ByVal w As MainWindow) As RDTabPanelManager
        Return w.Form.TabManagerMain
    End Function

    ''' <summary>Opens a new tab in the active pane connected to the server given, and waits until it is.</summary>
    Private Shared Function ConnectedTab(ByVal w As MainWindow, ByVal server As TcpListener) As TcpClient
        ' The properties point the tab at the test's listener on loopback, with the port read from
        ' the listener's endpoint.
        Dim p As New RDPProp.RDPConnectionProperties With {.ServerName = "127.0.0.1", .RDPPort = CType(server.LocalEndpoint, Net.IPEndPoint).Port}
        w.Ui(Sub() Tabs(w).CreateTab(Nothing, False, p, True, False, False))
        ' AcceptTcpClient blocks the test thread until the tab opens its socket, so a tab that
        ' never connects hangs here instead of failing in WaitFor.
        Dim client As TcpClient = server.AcceptTcpClient()
        ' An accepted socket alone does not mean the control reports itself connected, so this
        ' waits for IsConnected too.
        w.WaitFor(Function() Tabs(w).ActivePage.RDPRef.IsConnected)
        ' The caller owns the client; disposing it closes the server side of the connection.
        Return client
    End Function

    ' The native stand-in's system menus, which FloatingTab's Load adds its dock item to.
    <Runtime.InteropServices.DllImport("libwinapi.so")>
    Private Shared Function GetSystemMenu(ByVal hWnd As IntPtr, ByVal bRevert As Boolean) As IntPtr
    End Function
    ''' <summary>
    ''' GetSystemMenu and GetMenuItemCount are loaded by name from the native library and used to
    ''' count the items in a floating window's system menu.
    ''' </summary>
    <Runtime.InteropServices.DllImport("libwinapi.so")>
    Private Shared Function GetMenuItemCount(ByVal hMenu As IntPtr) As Integer
    End Function

    ''' <summary>
    ''' Matches the short runtime type name and returns the first open form of that type, or Nothing
    ''' when there is none.
    ''' </summary>
    Private Shared Function FormOf(ByVal typeName As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = typeName)
    End Function

    <Fact>
    Public Sub NewTabInActivePaneAddsABlankTab()
        Using w As New MainWindow()
            ' The window starts with one tab, so one click gives 2 pages in the first group. The
            ' new page is active and carries DisplayNameNewConnection.
            w.Ui(Sub() w.Form.InActivePaneToolStripMenuItem.PerformClick())
            Dim pages As List(Of Page) = w.Ui(Function() Tabs(w).FindFirstPageGroup().Pages)
            Assert.Equal(2, pages.Count)
            Assert.Same(pages(1), w.Ui(Function() Tabs(w).ActivePage))
            Assert.Equal(Settings.DisplayNameNewConnection, w.Ui(Function() pages(1).Name))
            ' The manager hands back the page it put in the pane.
            Dim created As Page = w.Ui(Function() Tabs(w).CreateTab(Nothing, False, Nothing, False, False, True))
            Assert.Same(created, w.Ui(Function() Tabs(w).ActivePage))
        End Using
    End Sub

    <Fact>
    Public Sub NewTabInPaneToTheRightAndBelowSplitsThePane()
        Using w As New MainWindow()
            ' Splitting to the right makes the root splitter vertical and puts the new tab's group
            ' in its second panel.
            w.Ui(Sub() w.Form.InNewPaneToTheRightToolStripMenuItem.PerformClick())
            Dim root As PageGroupSplitter = Tabs(w).PageGroupSplitter1
            Assert.True(w.Ui(Function() root.IsSplit AndAlso root.Orientation = Orientation.Vertical))
            Assert.Same(root.GetPanel2(), w.Ui(Function() Tabs(w).ActivePage.MyParentPageGroup))
            w.Ui(Sub() w.Form.InNewPaneBelowToolStripMenuItem.PerformClick())
            ' Splitting below from that tab nests a horizontal splitter in the root's second
            ' panel, and the active group becomes that splitter's second panel. Tabs: 1 + 1 + 1 =
            ' 3.
            Dim nested = w.Ui(Function() TryCast(root.GetPanel2(), PageGroupSplitter))
            Assert.NotNull(nested)
            Assert.Equal(Orientation.Horizontal, w.Ui(Function() nested.Orientation))
            Assert.Same(nested.GetPanel2(), w.Ui(Function() Tabs(w).ActivePage.MyParentPageGroup))
            Assert.Equal(3, w.Ui(Function() w.Form.NumberOfOpenTabs))
        End Using
    End Sub

    <Fact>
    Public Sub DetachedTabOpensAFloatingTabThatDocksBack()
        Using w As New MainWindow()
            w.Ui(Sub() w.Form.DetachedFloatingToolStripMenuItem.PerformClick())
            Dim ft As FloatingTab = CType(w.WaitForForm("FloatingTab"), FloatingTab)
            Assert.Equal(New Size(900, 680), w.Ui(Function() ft.Size))
            Assert.EndsWith(" - RD Tabs", w.Ui(Function() ft.Text))
            Assert.Equal(7 + 2, w.Ui(Function() GetMenuItemCount(GetSystemMenu(ft.Handle, False))))
            ' A floating tab still counts as open: the starting tab plus this one gives 2.
            Assert.Equal(2, w.Ui(Function() w.Form.NumberOfOpenTabs))
            Dim p As Page = w.Ui(Function() ft.GetPage())
            ' The dock item of the window's system menu arrives as WM_SYSCOMMAND.
            w.Ui(Sub() ft.GetType.GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ft, {Message.Create(ft.Handle, FloatingTab.WM_SYSCOMMAND, New IntPtr(FloatingTab.NEWMENU_Dock), IntPtr.Zero)}))
            w.WaitFor(Function() FormOf("FloatingTab") Is Nothing)
            ' Docking moves the same page into the first group, so the count stays 2 and nothing
            ' is cached.
            Assert.Contains(p, w.Ui(Function() Tabs(w).FindFirstPageGroup().Pages))
            Assert.Equal(2, w.Ui(Function() w.Form.NumberOfOpenTabs))
            Assert.Equal(0, w.Ui(Function() w.Form.NumberOfCachedTabs))

            ' A connected floating tab whose close the user refuses still docks back and closes its window.
            Dim server = MainWindow.StartServer()
            ' The warning is on, so closing a connected floating tab asks first.
            Settings.WarnClosingTab = True
            Dim cp As Page = w.Ui(Function() Tabs(w).CreateNewFloatingTab(New RDPProp.RDPConnectionProperties With {.ServerName = "127.0.0.1", .RDPPort = CType(server.LocalEndpoint, Net.IPEndPoint).Port}, True))
            Using client = server.AcceptTcpClient()
                w.WaitFor(Function() cp.RDPRef.IsConnected)
                ft = CType(w.WaitForForm("FloatingTab"), FloatingTab)
                ' UiLater because Close opens a modal question that the test answers from its own
                ' thread.
                w.UiLater(Sub() ft.Close())
                w.Press(w.WaitForForm("MessageBoxForm"), "No")
                ' The refused close ends once the message box's loop has returned.
                w.WaitFor(Function() FormOf("MessageBoxForm") Is Nothing)
                ' A fixed pause lets the refused close finish on the window's thread before the
                ' dock message is sent.
                Threading.Thread.Sleep(500)
                ' The dock message is sent to the window whose close was refused; it must still
                ' dock and close.
                w.Ui(Sub() ft.GetType.GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ft, {Message.Create(ft.Handle, FloatingTab.WM_SYSCOMMAND, New IntPtr(FloatingTab.NEWMENU_Dock), IntPtr.Zero)}))
                w.WaitFor(Function() FormOf("FloatingTab") Is Nothing)
            End Using
            ' The listener is stopped only after the client has been disposed.
            server.Stop()

            ' Switching between docked and floating after the last activated floating tab closed leaves the focus where it is.
            w.Ui(Sub() Tabs(w).CreateNewFloatingTab())
            w.Ui(Sub() Tabs(w).CreateNewFloatingTab())
            Dim last As FloatingTab = w.Ui(Function() Application.OpenForms.OfType(Of FloatingTab).Last())
            w.Ui(Sub() GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(last, {EventArgs.Empty}))
            w.Ui(Sub() last.Close())
            w.Ui(Sub() Tabs(w).ToggleDetachedDocked())
            Assert.Single(w.Ui(Function() Application.OpenForms.OfType(Of FloatingTab).ToList()))
            ' The remaining floating window is closed so the tab-limit check below starts with
            ' none.
            w.Ui(Sub() Application.OpenForms.OfType(Of FloatingTab).Single().Close())

            ' At the tab limit neither a new floating tab nor a favorite opened floating and connected opens a window.
            Dim cap = GetType(RDTabs.My.MyApplication).GetField("_maxTabCount", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            w.Ui(Sub() cap.SetValue(RDTabs.My.MyProject.Application, RDTabs.My.MyProject.Application.TabCount))
            Try
                w.Ui(Sub() w.Form.DetachedFloatingToolStripMenuItem.PerformClick())
                w.Ui(Sub() Tabs(w).CreateNewFloatingTab(New RDPProp.RDPConnectionProperties With {.ServerName = "127.0.0.1"}, True))
                Assert.Null(w.Ui(Function() FormOf("FloatingTab")))
            Finally
                ' Finally sets the cap to the largest UInteger value, so later code in this window
                ' is not limited.
                w.Ui(Sub() cap.SetValue(RDTabs.My.MyProject.Application, UInteger.MaxValue))
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub FloatingTabPanelOpensWithOneTabAndClosesWithItsTabs()
        Using w As New MainWindow()
            ' A favorite in the main window's menu, rebuilt as after Manage Favorites.
            Settings.FavoritesCollection.Add(New RDPProp.RDPConnectionProperties With {.ServerName = "127.0.0.1", .FavoriteName = "WinJobFav"})
            w.Ui(Sub() GetType(RDTabsMain).GetMethod("RebuildFavoritesMenu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w.Form, Nothing))
            ' A new floating panel opens with one tab: the starting tab plus 1 gives 2 open.
            w.Ui(Sub() w.Form.NewDetachedFloatingTabPaneToolStripMenuItem.PerformClick())
            Dim fp As FloatingPanel = CType(w.WaitForForm("FloatingPanel"), FloatingPanel)
            Assert.Equal(2, w.Ui(Function() w.Form.NumberOfOpenTabs))
            ' Its Favorites menu is copied from the main window's when its menu bar activates.
            w.Ui(Sub() GetType(MenuStrip).GetMethod("OnMenuActivate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(fp.MenuStripTop, {EventArgs.Empty}))
            Dim items = w.Ui(Function() fp.FavoritesToolStripMenuItem.DropDownItems.OfType(Of RDPFavorites.ToolStripMenuItem_Favorite).Select(Function(f) f.Text).ToList())
            Assert.Contains("WinJobFav", items)
            ' The favorite is removed from the shared collection so later tests do not see it.
            Settings.FavoritesCollection.Remove(Settings.FavoritesCollection.FavoritesList.Find(Function(f) f.FavoriteName = "WinJobFav"))
            ' Closing every tab in the panel closes the panel itself. Its tab moves to the cache,
            ' giving 1 open and 1 cached.
            w.Ui(Sub() fp.CloseAllTabsInThisFloatingTabPanelToolStripMenuItem.PerformClick())
            w.WaitFor(Function() FormOf("FloatingPanel") Is Nothing)
            Assert.Equal(1, w.Ui(Function() w.Form.NumberOfOpenTabs))
            Assert.Equal(1, w.Ui(Function() w.Form.NumberOfCachedTabs))
            ' The active page closed with the panel, so the pane commands find no pane and do nothing.
            w.Ui(Sub() w.Form.CloseAllTabsInActivePaneToolStripMenuItem.PerformClick())
            Assert.Equal(1, w.Ui(Function() w.Form.NumberOfOpenTabs))
        End Using
    End Sub

    <Fact>
    Public Sub TabsMenuAndThumbnailSelectorSwitchTabs()
        Using w As New MainWindow()
            w.Ui(Sub()
                     ' Two new tabs make three, and the Tabs drop-down must list one item for
                     ' each.
                     w.Form.InActivePaneToolStripMenuItem.PerformClick()
                     w.Form.InActivePaneToolStripMenuItem.PerformClick()
                 End Sub)
            Dim items = w.Ui(Function()
                                 ' The drop-down is opened before its items are read.
                                 w.Form.TabsToolStripMenuItem.ShowDropDown()
                                 Return w.Form.TabsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).ToList()
                             End Function)
            Assert.Equal(3, items.Count)
            ' The first item's PageRef is the first page; clicking that item must make it active.
            Dim first As Page = CType(items(0), ToolStripMenuItemWithPageRef).PageRef
            w.Ui(Sub() items(0).PerformClick())
            Assert.Same(first, w.Ui(Function() Tabs(w).ActivePage))

            w.Ui(Sub() w.Form.ConnectionThumbnailSelectorToolStripMenuItem.PerformClick())
            ' While the thumbnail selector is open it is enabled and the tab manager is disabled.
            Assert.True(w.Ui(Function() w.Form.ThumbnailChooserMain.Enabled AndAlso Not Tabs(w).Enabled))
            Dim thumbs = w.Ui(Function() MainWindow.AllControls(w.Form.ThumbnailChooserMain).OfType(Of NorveTec.TabSelector.ThumbnailItem).ToList())
            Assert.Equal(3, thumbs.Count)
            Dim last As Page = CType(thumbs(2).ObjectReference, Page)
            ' OnClick is invoked by reflection. Clicking the third thumbnail activates its page,
            ' closes the selector and enables the tab manager again.
            w.Ui(Sub() thumbs(2).GetType.GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(thumbs(2), {EventArgs.Empty}))
            Assert.Same(last, w.Ui(Function() Tabs(w).ActivePage))
            Assert.True(w.Ui(Function() Not w.Form.ThumbnailChooserMain.Enabled AndAlso Tabs(w).Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub FullScreenHidesTheMenuBarAndReturns()
        Using w As New MainWindow()
            ' Full screen removes the border and stores WindowFullScreen.
            w.Ui(Sub() w.Form.FullScreenToolStripMenuItem.PerformClick())
            Assert.Equal(FormBorderStyle.None, w.Ui(Function() w.Form.FormBorderStyle))
            Assert.True(Settings.WindowFullScreen)
            ' The private handler is invoked with a Nothing sender. It shrinks PanelMenu to 1
            ' pixel high and stores FullScreenHideMenuBar.
            w.Ui(Sub() w.Form.GetType.GetMethod("PictureBoxFSHideMenuBar_MouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w.Form, {Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)}))
            Assert.Equal(1, w.Ui(Function() w.Form.PanelMenu.Height))
            Assert.True(Settings.FullScreenHideMenuBar)
            ' The setting is cleared before leaving full screen; the NotEqual check after leaving
            ' confirms the menu panel is no longer collapsed.
            Settings.FullScreenHideMenuBar = False
            w.Ui(Sub() w.Form.FullScreenToolStripMenuItem.PerformClick())
            Assert.Equal(FormBorderStyle.Sizable, w.Ui(Function() w.Form.FormBorderStyle))
            Assert.False(Settings.WindowFullScreen)
            Assert.NotEqual(1, w.Ui(Function() w.Form.PanelMenu.Height))
        End Using
    End Sub

    <Fact>
    Public Sub DisconnectAndReconnectTheActiveTab()
        Dim server = MainWindow.StartServer()
        Using w As New MainWindow()
            ' The menu item stays disabled until a tab is connected.
            Assert.False(w.Ui(Function() w.Form.DisconnectFromActiveTabToolStripMenuItem.Enabled))
            Using client = ConnectedTab(w, server)
                Assert.True(w.Ui(Function() w.Form.DisconnectFromActiveTabToolStripMenuItem.Enabled))
                w.Ui(Sub() w.Form.DisconnectFromActiveTabToolStripMenuItem.PerformClick())
                Assert.False(w.Ui(Function() Tabs(w).ActivePage.RDPRef.IsConnected))
                ' ReceiveTimeout makes a missing disconnect fail after 5 seconds instead of
                ' hanging. A Read returning 0 means the tab closed its end of the socket.
                client.ReceiveTimeout = 5000
                Assert.Equal(0, client.GetStream().Read(New Byte(0) {}, 0, 1))
            End Using
            ' After the first client is disposed, Reconnect opens a new connection that the same
            ' listener accepts.
            w.Ui(Sub() w.Form.ReconnectTheActiveTabToolStripMenuItem.PerformClick())
            Using again = server.AcceptTcpClient()
                w.WaitFor(Function() Tabs(w).ActivePage.RDPRef.IsConnected)
            End Using
        End Using
        server.Stop()
    End Sub

    <Fact>
    Public Sub ScreenCaptureCopiesTheConnectedTabToTheClipboard()
        Dim server = MainWindow.StartServer()
        Using w As New MainWindow()
            Using client = ConnectedTab(w, server)
                ' Mono's clipboard cannot hand an image back, so the whole capture is seen as an image on it; the
                ' region capture shows the same snapshot for the selection.
                Assert.True(w.Ui(Function()
                                     ' The clipboard is cleared first, so ContainsImage reflects
                                     ' only this capture.
                                     Clipboard.Clear()
                                     w.Form.ScreenCaptureActiveTabToClipboardToolStripMenuItem.PerformClick()
                                     Return Clipboard.ContainsImage()
                                 End Function))
                w.Ui(Sub() w.Form.ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.PerformClick())
                ' The region capture adds a RegionSelectionControl to the active page; its
                ' background is a snapshot the size of the page's client area.
                Dim sel = w.Ui(Function() MainWindow.AllControls(Tabs(w).ActivePage).OfType(Of RDPControl.RegionSelectionControl).FirstOrDefault())
                Assert.NotNull(sel)
                Assert.True(w.Ui(Function() sel.Visible))
                Assert.Equal(w.Ui(Function() Tabs(w).ActivePage.ClientSize), w.Ui(Function() sel.BackgroundImage.Size))
                ' A dragged rectangle goes to the clipboard and the selection closes.
                Assert.True(w.Ui(Function()
                                     Clipboard.Clear()
                                     ' These are the Windows button-down, move and button-up
                                     ' messages. lParam packs y in the high word and x in the low
                                     ' word, so the drag runs from (20,20) to (80,60), a 60 by 40
                                     ' rectangle. Post runs DoEvents after each message, so the
                                     ' result can be checked before returning.
                                     Post(sel, &H201, 1, (20L << 16) Or 20)
                                     Post(sel, &H200, 1, (60L << 16) Or 80)
                                     Post(sel, &H202, 0, (60L << 16) Or 80)
                                     Return sel.IsDisposed AndAlso Clipboard.ContainsImage()
                                 End Function))
            End Using
            ' An unconnected tab is not captured.
            Assert.False(w.Ui(Function()
                                  ' The new blank tab becomes active, and capturing it must leave
                                  ' the cleared clipboard empty.
                                  w.Form.InActivePaneToolStripMenuItem.PerformClick()
                                  Clipboard.Clear()
                                  Tabs(w).CaptureActiveTabScreenToClipboard()
                                  Return Clipboard.ContainsImage()
                              End Function))
        End Using
        server.Stop()
    End Sub

    <Fact>
    Public Sub ClosingAConnectedTabAsksFirstAndTheLastTabIsReplaced()
        Dim server = MainWindow.StartServer()
        Using w As New MainWindow()
            Settings.WarnClosingTab = True
            Using client = ConnectedTab(w, server)
                ' The refused close keeps both tabs: the starting blank tab and the connected one.
                w.UiLater(Sub() w.Form.CloseActiveTabToolStripMenuItem1.PerformClick())
                w.Press(w.WaitForForm("MessageBoxForm"), "No")
                Assert.Equal(2, w.Ui(Function() w.Form.NumberOfOpenTabs))
                w.UiLater(Sub() w.Form.CloseActiveTabToolStripMenuItem1.PerformClick())
                ' Yes closes the connected tab, which moves to the cache.
                w.Press(w.WaitForForm("MessageBoxForm"), "Yes")
                w.WaitFor(Function() w.Form.NumberOfOpenTabs = 1)
                Assert.Equal(1, w.Ui(Function() w.Form.NumberOfCachedTabs))
            End Using
            ' Closing the last tab leaves one page in the first group, so the pane is never left
            ' empty.
            w.Ui(Sub() w.Form.CloseActiveTabToolStripMenuItem1.PerformClick())
            Assert.Equal(1, w.Ui(Function() w.Form.NumberOfOpenTabs))
            Assert.Equal(1, w.Ui(Function() Tabs(w).FindFirstPageGroup().Pages.Count))
        End Using
        server.Stop()
    End Sub

    <Fact>
    Public Sub CloseAllTabsExceptTheActiveOneAsksFirst()
        Using w As New MainWindow()
            ' Only the except-active warning is on, so a single box appears for this command.
            Settings.WarnBeforeClosingAllTabsExceptActiveTabInATabPane = True
            Settings.WarnBeforeClosingAllTabsInATabPane = False
            w.Ui(Sub()
                     w.Form.InActivePaneToolStripMenuItem.PerformClick()
                     w.Form.InActivePaneToolStripMenuItem.PerformClick()
                 End Sub)
            Dim active As Page = w.Ui(Function() Tabs(w).ActivePage)
            w.UiLater(Sub() w.Form.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.PerformClick())
            w.Press(w.WaitForForm("MessageBoxForm"), "No")
            Assert.Equal(3, w.Ui(Function() w.Form.NumberOfOpenTabs))
            w.UiLater(Sub() w.Form.CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.PerformClick())
            w.Press(w.WaitForForm("MessageBoxForm"), "Yes")
            ' Yes closes the other two tabs; the active one stays, and both closed tabs are
            ' cached.
            w.WaitFor(Function() w.Form.NumberOfOpenTabs = 1)
            Assert.Same(active, w.Ui(Function() Tabs(w).ActivePage))
            Assert.Equal(2, w.Ui(Function() w.Form.NumberOfCachedTabs))
        End Using
    End Sub

    <Fact>
    Public Sub ExitAsksWhileATabIsConnected()
        Dim server = MainWindow.StartServer()
        ' The window is not wrapped in Using because a successful exit disposes the form itself;
        ' Finally disposes it only if exit did not.
        Dim w As New MainWindow()
        Try
            Using client = ConnectedTab(w, server)
                Settings.WarnClosingApplication = True
                w.UiLater(Sub() w.Form.ExitToolStripMenuItem.PerformClick())
                w.Press(w.WaitForForm("MessageBoxForm"), "No")
                ' After No, the window must stay visible and the application must not be shutting
                ' down.
                w.WaitFor(Function() w.Form.Visible AndAlso Not RDTabs.My.MyProject.Application.ShuttingDown, 5)
                w.UiLater(Sub() w.Form.ExitToolStripMenuItem.PerformClick())
                w.Press(w.WaitForForm("MessageBoxForm"), "Yes")
                ' Polls IsDisposed directly from the test thread for up to 10 seconds, without Ui,
                ' while the form is closing down.
                Dim deadline As Date = Date.Now.AddSeconds(10)
                Do Until w.Form.IsDisposed OrElse Date.Now > deadline
                    Threading.Thread.Sleep(50)
                Loop
                Assert.True(w.Form.IsDisposed)
            End Using
        Finally
            If Not w.Form.IsDisposed Then w.Dispose()
            server.Stop()
        End Try
    End Sub

    ''' <summary>Posts messages to a control as PostMessage does (Mono keeps its queue in XplatUI) and runs them through
    ''' the message loop, whose filters include the input hook. (The wheel shortcut needs an active form, which Xvfb
    ''' without a window manager never reports.)</summary>
    Private Shared Sub Post(ByVal ctl As Control, ByVal msg As Integer, ByVal wParam As Long, ByVal lParam As Long)
        ' XplatUI and Msg are internal types of the Windows Forms assembly, found by name.
        ' PostMessage is chosen by its exact parameter types.
        Dim xplat As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI")
        Dim msgType As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        xplat.GetMethod("PostMessage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static, Nothing, {GetType(IntPtr), msgType, GetType(IntPtr), GetType(IntPtr)}, Nothing).Invoke(Nothing, {ctl.Handle, [Enum].ToObject(msgType, msg), New IntPtr(wParam), New IntPtr(lParam)})
        ' DoEvents handles the queued message now, so its effect is visible to the caller when
        ' Post returns.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub SystemKeyThenF9OpensTheThumbnailsAndSystemKeyThenTPutsTheFocusBack()
        ' The system-key shortcuts are switched on before the window is created.
        Settings.SysKey_UseSysKeys = True
        Using w As New MainWindow()
            w.Ui(Sub() w.Form.InActivePaneToolStripMenuItem.PerformClick())
            Dim target As Control = w.Ui(Function() Tabs(w).ActivePage.RDPRef)
            w.Ui(Sub()
                     ' Ctrl goes down with bit 24 of lParam set (the extended-key flag of the
                     ' keyboard standard), then F9 completes the shortcut.
                     Post(target, &H100, Keys.ControlKey, 1L << 24)
                     Post(target, &H100, Keys.F9, 0)
                 End Sub)
            ' The thumbnails open and the page loses the focus.
            Assert.True(w.Ui(Function() w.Form.ThumbnailChooserMain.Enabled AndAlso Not Tabs(w).ActivePage.ContainsFocus))
            ' F9 ends the shortcut, so T takes the first key again.
            w.Ui(Sub()
                     ' Ctrl is released and pressed again to start a new shortcut, then T.
                     Post(target, &H101, Keys.ControlKey, 1L << 24)
                     Post(target, &H100, Keys.ControlKey, 1L << 24)
                     Post(target, &H100, Keys.T, 0)
                 End Sub)
            Assert.True(w.Ui(Function() Not w.Form.ThumbnailChooserMain.Enabled AndAlso Tabs(w).ActivePage.ContainsFocus))
        End Using
    End Sub

    <Fact>
    Public Sub CloseAllTabsEverywhereAsksOnceAndClosesPanesAndFloatingTabs()
        Dim server = MainWindow.StartServer()
        Using w As New MainWindow()
            ' Both warnings are on, yet only one question may appear.
            Settings.WarnBeforeClosingAllTabsEverywhere = True
            Settings.WarnClosingTab = True
            ' The new pane on the right gives 2 tabs; the connected tab and the floating one bring
            ' the total to 4.
            w.Ui(Sub() w.Form.InNewPaneToTheRightToolStripMenuItem.PerformClick())
            Using docked = ConnectedTab(w, server)
                w.Ui(Sub() Tabs(w).CreateNewFloatingTab(New RDPProp.RDPConnectionProperties With {.ServerName = "127.0.0.1", .RDPPort = CType(server.LocalEndpoint, Net.IPEndPoint).Port}, True))
                Using floating = server.AcceptTcpClient()
                    w.WaitFor(Function() CType(FormOf("FloatingTab"), FloatingTab).GetPage().RDPRef.IsConnected)
                    Assert.Equal(4, w.Ui(Function() w.Form.NumberOfOpenTabs))
                    w.UiLater(Sub() w.Form.CloseAllTabsAndTabPanesToolStripMenuItem.PerformClick())
                    w.Press(w.WaitForForm("MessageBoxForm"), "Yes")
                    ' The connected tabs ask nothing more. Four tabs are cached; the new tab of the emptied root takes one back.
                    w.WaitFor(Function() FormOf("FloatingTab") Is Nothing AndAlso w.Form.NumberOfOpenTabs = 1)
                    Assert.Null(w.Ui(Function() FormOf("MessageBoxForm")))
                    Assert.Equal(3, w.Ui(Function() w.Form.NumberOfCachedTabs))
                End Using
            End Using
            ' After the command the root pane is no longer split, and its group holds just the new
            ' tab.
            Assert.False(w.Ui(Function() Tabs(w).PageGroupSplitter1.IsSplit))
            Assert.Equal(1, w.Ui(Function() Tabs(w).FindFirstPageGroup().Pages.Count))
        End Using
        server.Stop()
    End Sub

End Class
