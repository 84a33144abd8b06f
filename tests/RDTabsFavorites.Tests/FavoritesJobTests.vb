Imports RDTabs
Imports RDPProp

''' <summary>
''' The favorites jobs driven through the main window, Manage Favorites and their dialogs. Every
''' test uses folder and favorite names of its own, since all tests share one settings file.
''' </summary>
Public Class FavoritesJobTests

    ''' <summary>
    ''' Every helper and test reads and writes this one settings instance, so a value one test sets
    ''' stays set for the tests run after it in the same process.
    ''' </summary>
    Private Shared ReadOnly Property Settings As RDTabs.My.MySettings
        Get
            Return RDTabs.My.MySettings.Default
        End Get
    End Property

    Private Shared Function OpenManager(ByVal w As MainWindow) As ManageFavorites
        ' The handler shows Manage Favorites as a modal dialog, so it is queued with BeginInvoke
        ' and the test thread waits for the form to appear instead of blocking in its loop.
        w.UiLater(Sub() w.Form.ManageFavoritesHandler_Click(Nothing, EventArgs.Empty))
        Dim m As ManageFavorites = CType(w.WaitForForm("ManageFavorites"), ManageFavorites)
        ' Driving the dialog starts only once its folder tree has the focus, that is once the
        ' dialog is shown and active.
        w.WaitFor(Function() m.TreeViewFavoritesFolders.Focused)
        Return m
    End Function

    ''' <summary>Clicks a button or menu item that opens a modal dialog and returns the dialog.</summary>
    Private Shared Function Open(ByVal w As MainWindow, ByVal item As Object, ByVal dialogType As String) As Form
        ' CallByName calls PerformClick late-bound, so item can be a Button or a ToolStripMenuItem
        ' alike; UiLater is needed because the click stays inside the modal dialog it opens until
        ' that dialog closes.
        w.UiLater(Sub() CallByName(item, "PerformClick", CallType.Method))
        Return w.WaitForForm(dialogType)
    End Function

    ''' <summary>
    ''' The walk starts at the tree's single top node (the root folder), so an empty path returns
    ''' the root itself.
    ''' </summary>
    Private Shared Function Node(ByVal tree As TreeView, ByVal ParamArray path As String()) As TreeNode
        Dim n As TreeNode = tree.Nodes(0)
        For Each name As String In path
            ' Each level is looked up by node key with the name upper-cased; a name with no match
            ' gives Nothing, and the next step then fails.
            n = n.Nodes(name.ToUpper)
        Next
        Return n
    End Function

    ''' <summary>Selects a folder in the tree and items of its contents in the list, which then has the focus.</summary>
    Private Shared Sub SelectItems(ByVal w As MainWindow, ByVal m As ManageFavorites, ByVal folder As String(), ByVal ParamArray items As String())
        w.Ui(Sub()
                 m.TreeViewFavoritesFolders.SelectedNode = Node(m.TreeViewFavoritesFolders, folder)
                 ' With no items the tree keeps the focus, so a following Edit, Delete or Rename
                 ' acts on the folder; the batch-edit test depends on this to get the batch
                 ' question.
                 If items.Length = 0 Then Return
                 m.ListViewFavorites.Focus()
                 ' Every row is set, not just the wanted ones, so a selection left over from an
                 ' earlier step is cleared.
                 For Each lvi As ListViewItem In m.ListViewFavorites.Items
                     lvi.Selected = items.Contains(lvi.Text)
                 Next
             End Sub)
    End Sub

    Private Shared Sub SetField(ByVal w As MainWindow, ByVal editor As Form, ByVal name As String, ByVal value As String)
        ' Find searches all nested controls for the name and the first match is taken; a name with
        ' no control throws IndexOutOfRangeException.
        w.Ui(Sub() editor.Controls.Find(name, True)(0).Text = value)
    End Sub

    Private Shared Function Favorite(ByVal name As String) As RDPConnectionProperties
        ' List.Find returns Nothing when no favorite has the name, which the WaitFor calls poll on
        ' until a save, rename or import lands.
        Return Settings.FavoritesCollection.FavoritesList.Find(Function(f) f.FavoriteName = name)
    End Function

    Private Shared Function MenuItem(ByVal w As MainWindow, ByVal ParamArray path As String()) As ToolStripItem
        Return w.Ui(Function()
                        ' Runs on the UI thread because the menu items belong to it; for example
                        ' ("MoveLab", "movefav") finds the folder item and then the favorite
                        ' inside its submenu.
                        Dim items As ToolStripItemCollection = w.Form.FavoritesToolStripMenuItem.DropDownItems
                        Dim found As ToolStripItem = Nothing
                        For Each name As String In path
                            found = items.Cast(Of ToolStripItem)().FirstOrDefault(Function(i) i.Text = name)
                            ' A level without the name ends the search with Nothing instead of
                            ' throwing, so WaitFor can keep polling while the menu is rebuilt.
                            If found Is Nothing Then Return Nothing
                            ' Each name except the last must be a submenu, since the cast to
                            ' ToolStripMenuItem would fail otherwise.
                            items = CType(found, ToolStripMenuItem).DropDownItems
                        Next
                        Return found
                    End Function)
    End Function

    ''' <summary>Adds the folders of path (e.g. "Lab\Sub") where missing and a favorite in the last one.</summary>
    Private Shared Function Seed(ByVal path As String, ByVal name As String, Optional ByVal port As Integer = 3389) As RDPConnectionProperties
        ' Settings from a first start may hold no folder tree or favorites collection, so both are
        ' created, with the root named "ROOT" as in the encoded paths the tests expect.
        If Settings.FavoritesFolders Is Nothing Then Settings.FavoritesFolders = New RDPFavorites.FavoritesFolder("ROOT")
        If Settings.FavoritesCollection Is Nothing Then Settings.FavoritesCollection = New RDPFavorites.Favorites()
        Dim folder As RDPFavorites.FavoritesFolder = Settings.FavoritesFolders
        ' Empty segments are dropped, so "" seeds into the root and "Lab\Sub" walks two levels;
        ' AddChild is called at every level and the first child with that FolderName is then
        ' taken.
        For Each part As String In path.Split({"\"c}, StringSplitOptions.RemoveEmptyEntries)
            folder.AddChild(part)
            folder = folder.Children.First(Function(c) c.FolderName = part)
        Next
        Dim fav As New RDPConnectionProperties() With {.ServerName = "127.0.0.1", .FavoriteName = name, .RDPPort = port}
        ' The favorite takes the path array of the last folder; for example, "StartLab\Sub" is
        ' later read back as "ROOT\StartLab\Sub".
        fav.SetFavoriteFolderPathArray(folder.PathArray())
        Settings.FavoritesCollection.Add(fav)
        ' Saved at once, since some tests seed before the window starts and others only before
        ' opening Manage Favorites or a menu.
        Settings.Save()
        Return fav
    End Function

    Private Shared Function Port(ByVal listener As Net.Sockets.TcpListener) As Integer
        ' StartServer binds port 0, so this reads back the port the system picked, which the
        ' favorite must connect to.
        Return CType(listener.LocalEndpoint, Net.IPEndPoint).Port
    End Function

    Private Shared Function ChildFolder(ByVal ParamArray path As String()) As RDPFavorites.FavoritesFolder
        ' The lookup runs from the root, so "ROOT" is put in front; for example,
        ' ChildFolder("RenProd", "Sub") looks up {"ROOT", "RenProd", "Sub"}. The tests take
        ' Nothing to mean the folder is gone.
        Return RDPFavorites.FavoritesFolder.GetFolderNodeFromPathArray({"ROOT"}.Concat(path).ToArray(), Settings.FavoritesFolders, 0)
    End Function

    ''' <summary>A new folder, a new favorite at the top, then the favorite moved into the folder.</summary>
    <Fact>
    Public Sub ManageFavoritesAddsAFolderAndMovesAFavoriteIntoIt()
        Using w As New MainWindow()
            Dim m As ManageFavorites = OpenManager(w)
            ' The New Folder dialog is modal; Open queues the button click and returns the dialog
            ' once it is visible.
            Dim nf As Form = Open(w, m.ButtonNewFolder, "ManageFavorites_NewFolder")
            SetField(w, nf, "TextBoxFolderName", "MoveLab")
            w.Press(nf, "OK")
            ' Mono may run the next click inside the folder dialog's loop, before the folder is added and the list reloaded.
            w.WaitFor(Function() ChildFolder("MoveLab") IsNot Nothing)

            Dim ed As Form = Open(w, m.ButtonNewFavorite, "RDPPropertiesEditor")
            SetField(w, ed, "ServerName", "127.0.0.1")
            SetField(w, ed, "FavoriteName", "movefav")
            w.Press(ed, "Save")
            ' The editor's Save adds the favorite only after its dialog closes, so the test polls
            ' instead of reading at once.
            w.WaitFor(Function() Favorite("movefav") IsNot Nothing)
            ' With the root selected, a new favorite is stored at the root, whose path encodes as
            ' "ROOT".
            Assert.Equal("ROOT", Favorite("movefav").EncodedFavoriteFolderPath)

            ' An empty folder path selects the root, where movefav was saved, and the list is
            ' focused on that favorite for Move.
            SelectItems(w, m, {}, "movefav")
            Dim mv As ManageFavorites_Move = CType(Open(w, m.ButtonMove, "ManageFavorites_Move"), ManageFavorites_Move)
            w.Ui(Sub() mv.TreeViewFolders.SelectedNode = Node(mv.TreeViewFolders, "MoveLab"))
            w.Press(mv, "Select")
            ' The encoded path joins the folder names under ROOT with backslashes.
            w.WaitFor(Function() Favorite("movefav").EncodedFavoriteFolderPath = "ROOT\MoveLab")
            w.PressAndSettle(m, "Close")
            ' After the manager closes, the Favorites menu is polled until movefav appears under
            ' its new folder.
            w.WaitFor(Function() MenuItem(w, "MoveLab", "movefav") IsNot Nothing)
            ' Moving keeps the favorite's connection details.
            Assert.Equal("127.0.0.1", Favorite("movefav").ServerName)
        End Using
    End Sub

    ''' <summary>The favorites directly in the start-up folder open (and connect) as the window starts.</summary>
    <Fact>
    Public Sub StartOpensTheFavoritesOfTheStartUpFolder()
        ' Favorites a and b go directly in the start-up folder and c in a subfolder of it, to show
        ' that start-up opens only direct children.
        Dim a As Net.Sockets.TcpListener = MainWindow.StartServer(), b As Net.Sockets.TcpListener = MainWindow.StartServer(), c As Net.Sockets.TcpListener = MainWindow.StartServer()
        Seed("StartLab", "a", Port(a))
        Seed("StartLab", "b", Port(b))
        Seed("StartLab\Sub", "c", Port(c))
        Settings.Favorites_AppStartEnabled = True
        ' This folder setting has a leading backslash and no "ROOT", unlike
        ' EncodedFavoriteFolderPath.
        Settings.Favorites_AppStartFolder = "\StartLab"
        Settings.Favorites_AppStartAutoConnect = True
        Settings.Save()
        Try
            Using w As New MainWindow()
                ' Nothing accepts on these listeners, so Pending stays True once a tab has tried
                ' to connect and marks the attempt.
                w.WaitFor(Function() a.Pending() AndAlso b.Pending())
                ' Two tabs for two favorites: no blank start-up tab is left beside them.
                Assert.Equal(2, w.Ui(Function() w.Form.NumberOfOpenTabs))
                Assert.False(c.Pending())
            End Using
        Finally
            ' The flag is turned off even when the test fails, because the settings are shared and
            ' a later window would otherwise open this folder at start.
            Settings.Favorites_AppStartEnabled = False
            Settings.Save()
        End Try
    End Sub

    ''' <summary>The active tab's connection is saved as a favorite in the folder picked.</summary>
    <Fact>
    Public Sub SaveActiveTabToFavoritesAddsItToThePickedFolder()
        Using w As New MainWindow()
            ' SaveLab has to exist before the folder picker opens, or the test finds no node to
            ' select.
            Seed("SaveLab", "placeholder")
            ' The active tab gets a connection with a favorite name and a user name, and the save
            ' copies both.
            w.Ui(Sub() w.Form.TabManagerMain.ActivePage.RDPRef.Reset("x", New RDPConnectionProperties() With {.ServerName = "127.0.0.1", .FavoriteName = "savedtab", .UserName = "bob"}))
            ' Saving the tab uses the Move dialog as a folder picker.
            Dim mv As ManageFavorites_Move = CType(Open(w, w.Form.SaveCurrentTabToFavoritesToolStripMenuItem, "ManageFavorites_Move"), ManageFavorites_Move)
            w.Ui(Sub() mv.TreeViewFolders.SelectedNode = Node(mv.TreeViewFolders, "SaveLab"))
            w.Press(mv, "Select")
            w.WaitFor(Function() Favorite("savedtab") IsNot Nothing)
            Assert.Equal("ROOT\SaveLab", Favorite("savedtab").EncodedFavoriteFolderPath)
            ' The saved favorite keeps the tab's user name, not just its server.
            Assert.Equal("bob", Favorite("savedtab").UserName)
            w.WaitFor(Function() MenuItem(w, "SaveLab", "savedtab") IsNot Nothing)
        End Using
    End Sub

    ''' <summary>Clicking a favorite in the menu connects the active tab to it.</summary>
    <Fact>
    Public Sub FavoriteMenuItemConnectsTheActiveTab()
        Dim server As Net.Sockets.TcpListener = MainWindow.StartServer()
        ' An empty path puts the favorite at the top level of the Favorites menu.
        Seed("", "openfav", Port(server))
        ' With new tabs off and auto-connect on, the click connects the existing tab, so the count
        ' stays 1.
        Settings.Favorites_OpenInNewTab = False
        Settings.Favorites_AutoConnect = True
        Using w As New MainWindow()
            ' MenuItem calls Ui itself; Invoke on the UI thread runs its delegate directly, so the
            ' nested call does not deadlock.
            w.Ui(Sub() MenuItem(w, "openfav").PerformClick())
            w.WaitFor(Function() server.Pending())
            Assert.Equal(1, w.Ui(Function() w.Form.NumberOfOpenTabs))
        End Using
    End Sub

    ''' <summary>Opening a folder opens a tab for each favorite directly in it.</summary>
    <Fact>
    Public Sub FolderMenuItemOpensEveryFavoriteOfTheFolder()
        Dim a As Net.Sockets.TcpListener = MainWindow.StartServer(), b As Net.Sockets.TcpListener = MainWindow.StartServer(), c As Net.Sockets.TcpListener = MainWindow.StartServer()
        Seed("FolderLab", "fa", Port(a))
        Seed("FolderLab", "fb", Port(b))
        Seed("FolderLab\Sub", "fc", Port(c))
        Settings.Favorites_AutoConnect = True
        Using w As New MainWindow()
            Dim folder As RDPFavorites.ToolStripMenuItem_Folder = CType(MenuItem(w, "FolderLab"), RDPFavorites.ToolStripMenuItem_Folder)
            ' The handler gets the folder item's EncodedFolderPath and is asked to open in new
            ' tabs of the active pane.
            w.Ui(Sub() w.Form.FolderHandler_Launch(folder, New RDPFavorites.EventArgsLaunchFolder(folder.EncodedFolderPath, RDPFavorites.EventArgsLaunchFolder.RDPOpenWhere.NewTabInActivePane, False)))
            w.WaitFor(Function() a.Pending() AndAlso b.Pending())
            ' One start-up tab plus fa and fb makes 3; fc lies in the subfolder and is not opened,
            ' as the next check confirms.
            Assert.Equal(3, w.Ui(Function() w.Form.NumberOfOpenTabs))
            Assert.False(c.Pending())
        End Using
    End Sub

    ''' <summary>A favorite, and each favorite of a folder, opened in a new pane connect there.</summary>
    <Fact>
    Public Sub FavoritesOpenedInANewPaneConnect()
        Dim a As Net.Sockets.TcpListener = MainWindow.StartServer(), b As Net.Sockets.TcpListener = MainWindow.StartServer(), c As Net.Sockets.TcpListener = MainWindow.StartServer()
        Seed("PaneLab", "pa", Port(a))
        Seed("PaneLab", "pb", Port(b))
        Dim pc As RDPConnectionProperties = Seed("", "pc", Port(c))
        Settings.Favorites_AutoConnect = True
        Using w As New MainWindow()
            ' The lone favorite pc opens in a new tab and pane to the right; the test waits for
            ' its connection before going on.
            w.Ui(Sub() w.Form.FavoriteHandler_Launch(Nothing, New RDPFavorites.EventArgsLaunchFavorite(pc, RDPFavorites.EventArgsLaunchFavorite.RDPOpenWhere.NewTabAndPaneToTheRight, False)))
            w.WaitFor(Function() c.Pending())
            Dim folder As RDPFavorites.ToolStripMenuItem_Folder = CType(MenuItem(w, "PaneLab"), RDPFavorites.ToolStripMenuItem_Folder)
            ' The PaneLab folder then opens in a new pane below, one tab per favorite.
            w.Ui(Sub() w.Form.FolderHandler_Launch(folder, New RDPFavorites.EventArgsLaunchFolder(folder.EncodedFolderPath, RDPFavorites.EventArgsLaunchFolder.RDPOpenWhere.NewTabAndPaneBelow, False)))
            w.WaitFor(Function() a.Pending() AndAlso b.Pending())
            ' One start-up tab, plus pc, pa and pb, makes 4.
            Assert.Equal(4, w.Ui(Function() w.Form.NumberOfOpenTabs))
        End Using
    End Sub

    ''' <summary>Shift+F10 in the favorites menu offers the choices of the selected favorite, and they open it.</summary>
    <Fact>
    Public Sub KeyboardChoicesOpenTheSelectedFavorite()
        ' The two favorites use different listeners, so the test can tell which one the chosen
        ' action opened.
        Dim first As Net.Sockets.TcpListener = MainWindow.StartServer(), second As Net.Sockets.TcpListener = MainWindow.StartServer()
        Seed("", "keyfav1", Port(first))
        Seed("", "keyfav2", Port(second))
        Settings.Favorites_AutoConnect = True
        Using w As New MainWindow()
            Dim item As ToolStripItem = MenuItem(w, "keyfav2")
            ' Mono's ToolStrip offers a dialog key to each of its items in turn; the choices are the newest menu shown.
            Dim choice As ToolStripItem = w.Ui(Function()
                                                   ' The dropdown must be shown and the item selected
                                                   ' before the key press, so Shift+F10 is aimed at
                                                   ' keyfav2.
                                                   w.Form.FavoritesToolStripMenuItem.ShowDropDown()
                                                   item.Select()
                                                   ' ProcessDialogKey is protected, so reflection calls
                                                   ' it on the dropdown that owns the item.
                                                   GetType(ToolStrip).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(item.Owner, {Keys.Shift Or Keys.F10})
                                                   ' A private static list of weak references to the
                                                   ' tool strips is read by reflection; the last
                                                   ' visible ContextMenuStrip in it is the choices menu
                                                   ' just shown.
                                                   Dim strips As List(Of WeakReference) = CType(GetType(ToolStripManager).GetField("toolstrips", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), List(Of WeakReference))
                                                   Dim menu As ContextMenuStrip = strips.Select(Function(r) TryCast(r.Target, ContextMenuStrip)).Last(Function(m) m IsNot Nothing AndAlso m.Visible)
                                                   ' First throws if the menu has no "Open in a new
                                                   ' tab" choice.
                                                   Return menu.Items.Cast(Of ToolStripItem)().First(Function(i) i.Text = "Open in a new tab")
                                               End Function)
            w.Ui(Sub() choice.PerformClick())
            w.WaitFor(Function() second.Pending())
            ' Only the second listener sees a connection, so the choice opened the selected
            ' favorite and not the other one.
            Assert.False(first.Pending())
        End Using
    End Sub

    ''' <summary>A favorite's edit renames it; the editor's link shows and copies its folder path.</summary>
    <Fact>
    Public Sub EditFavoriteRenamesItAndCopiesItsFolderPath()
        Using w As New MainWindow()
            Seed("EditLab", "editfav")
            Dim m As ManageFavorites = OpenManager(w)
            SelectItems(w, m, {"EditLab"}, "editfav")
            Dim ed As RDPPropertiesEditor = CType(Open(w, m.ButtonEditFavorite, "RDPPropertiesEditor"), RDPPropertiesEditor)
            ' LinkLabel.OnLinkClicked is protected and is raised for the first link; UiLater is
            ' used because the click opens the path form as a modal dialog.
            w.UiLater(Sub() GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ed.LinkLabelPathToFavorite, {New LinkLabelLinkClickedEventArgs(ed.LinkLabelPathToFavorite.Links(0))}))
            Dim pathForm As Form = w.WaitForForm("ShowFavoriteFolderPath")
            w.Press(pathForm, "Copy to Clipboard")
            ' The clipboard is read on the UI thread, which is an STA thread as clipboard access
            ' requires.
            Assert.Equal("ROOT\EditLab", w.Ui(Function() Clipboard.GetText()))
            ' The path form is closed before the editor is used again.
            w.Press(pathForm, "Close")
            SetField(w, ed, "FavoriteName", "editfav2")
            w.Press(ed, "Save")
            w.WaitFor(Function() Favorite("editfav2") IsNot Nothing)
            ' A rename changes the existing favorite: the old name is gone and the folder is kept.
            Assert.Null(Favorite("editfav"))
            Assert.Equal("ROOT\EditLab", Favorite("editfav2").EncodedFavoriteFolderPath)
            w.PressAndSettle(m, "Close")
        End Using
    End Sub

    ''' <summary>A ticked property is set on every favorite of a folder and its subfolders.</summary>
    <Fact>
    Public Sub BatchEditSetsTheTickedPropertyOnEveryFavoriteOfTheFolder()
        Using w As New MainWindow()
            Seed("BatchLab", "b1")
            ' b2 sits in a subfolder, so the test shows the edit reaching into it.
            Seed("BatchLab\Sub", "b2")
            Dim m As ManageFavorites = OpenManager(w)
            ' Only the folder is selected, so Edit asks the batch question rather than editing one
            ' favorite.
            SelectItems(w, m, {"BatchLab"})
            Dim q As Form = Open(w, m.ButtonEditFavorite, "BatchFavoritesEditQuestionDialog")
            ' This choice takes in the folder's subfolders too.
            w.Ui(Sub() CType(q.Controls.Find("RadioButtonYesRecurse", True)(0), RadioButton).Checked = True)
            w.Press(q, "Continue")
            Dim ed As RDPPropertiesEditor = CType(w.WaitForForm("RDPPropertiesEditor"), RDPPropertiesEditor)
            w.Ui(Sub()
                     ' The RDPPort node is found anywhere in the tree and scrolled into view, so
                     ' its Bounds give a point on screen.
                     Dim n As TreeNode = ed.TreeView1.Nodes.Find("RDPPort", True)(0)
                     n.EnsureVisible()
                     ' OnNodeMouseClick is protected and is raised by reflection with a left click
                     ' 8 pixels left of the node's text, where the click ticks the property.
                     GetType(TriStateTreeView).GetMethod("OnNodeMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ed.TreeView1, {New TreeNodeMouseClickEventArgs(n, MouseButtons.Left, 1, n.Bounds.Left - 8, n.Bounds.Top + 2)})
                 End Sub)
            SetField(w, ed, "RDPPort", "3390")
            ' The Save button is reached by going up four parents from the RDPPort field to the
            ' panel beside it; its text is "Sa&ve" with the mnemonic mark, and UiLater is used
            ' because it opens a confirmation message box.
            w.UiLater(Sub() ed.RdpControlPropertyEditor1.Controls.Find("RDPPort", True)(0).Parent.Parent.Parent.Parent.Controls.OfType(Of FlowLayoutPanel)().First().Controls.OfType(Of Button)().First(Function(x) x.Text = "Sa&ve").PerformClick())
            w.Press(w.WaitForForm("MessageBoxForm"), "Yes")
            ' Both favorites, in the folder and in its subfolder, get the new port.
            w.WaitFor(Function() Favorite("b1").RDPPort = 3390 AndAlso Favorite("b2").RDPPort = 3390)
            ' The favorite's name is left unchanged, since only the ticked property is written.
            Assert.Equal("b1", Favorite("b1").FavoriteName)
            w.PressAndSettle(m, "Close")
        End Using
    End Sub

    ''' <summary>Deleting a folder, once confirmed, removes it, its subfolders and their favorites.</summary>
    <Fact>
    Public Sub DeleteFolderRemovesItsFavorites()
        Using w As New MainWindow()
            Seed("DelLab\Sub", "delfav")
            Seed("DelLab\Sub2", "delfav2")
            Dim m As ManageFavorites = OpenManager(w)
            SelectItems(w, m, {"DelLab"})
            ' Delete first asks for confirmation in a message box; Yes confirms it.
            w.Press(Open(w, m.ButtonDelete, "MessageBoxForm"), "Yes")
            ' Once the folder is gone, the favorites of both its subfolders are checked as removed
            ' too.
            w.WaitFor(Function() ChildFolder("DelLab") Is Nothing)
            Assert.Null(Favorite("delfav"))
            Assert.Null(Favorite("delfav2"))
            w.PressAndSettle(m, "Close")
        End Using
    End Sub

    ''' <summary>A renamed folder keeps its favorites and subfolders.</summary>
    <Fact>
    Public Sub RenameFolderKeepsItsFavoritesAndSubfolders()
        Using w As New MainWindow()
            Seed("RenLab", "renfav")
            Seed("RenLab\Sub", "rensubfav")
            Dim m As ManageFavorites = OpenManager(w)
            SelectItems(w, m, {"RenLab"})
            ' Rename reuses the New Folder dialog for the new name.
            Dim nf As Form = Open(w, m.ButtonRename, "ManageFavorites_NewFolder")
            SetField(w, nf, "TextBoxFolderName", "RenProd")
            w.Press(nf, "OK")
            w.WaitFor(Function() ChildFolder("RenLab") Is Nothing)
            Assert.Equal("ROOT\RenProd", Favorite("renfav").EncodedFavoriteFolderPath)
            ' The subfolder's favorite gets the rewritten path as well, so the rename reaches all
            ' the way down.
            Assert.Equal("ROOT\RenProd\Sub", Favorite("rensubfav").EncodedFavoriteFolderPath)
            Assert.NotNull(ChildFolder("RenProd", "Sub"))
            w.PressAndSettle(m, "Close")
        End Using
    End Sub

    ''' <summary>A favorite duplicated into its own folder gets the name "name.1".</summary>
    <Fact>
    Public Sub DuplicateFavoriteIntoItsFolderNumbersTheCopy()
        Using w As New MainWindow()
            ' Port 3391 is not the default, so the copy can be checked for carrying the original's
            ' settings.
            Seed("DupLab", "dupfav", 3391)
            Dim m As ManageFavorites = OpenManager(w)
            SelectItems(w, m, {"DupLab"}, "dupfav")
            ' Duplicate uses the Move dialog to pick the target folder.
            Dim mv As ManageFavorites_Move = CType(Open(w, m.ButtonDuplicateFavorite, "ManageFavorites_Move"), ManageFavorites_Move)
            w.Ui(Sub() mv.TreeViewFolders.SelectedNode = Node(mv.TreeViewFolders, "DupLab"))
            w.Press(mv, "Select")
            ' The target already holds "dupfav", so the copy is named "dupfav.1".
            w.WaitFor(Function() Favorite("dupfav.1") IsNot Nothing)
            Assert.Equal("ROOT\DupLab", Favorite("dupfav.1").EncodedFavoriteFolderPath)
            Assert.Equal(3391, Favorite("dupfav.1").RDPPort)
            w.PressAndSettle(m, "Close")
        End Using
    End Sub

    ''' <summary>Exported favorites, without passwords, come back by import.</summary>
    <Fact>
    Public Sub ExportedFavoritesImportBackWithoutPasswords()
        ' A GUID file name in the temp folder keeps runs from sharing a file.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")
        Using w As New MainWindow()
            ' With saving passwords off, the export is expected to leave the password out.
            Settings.SavePasswords = False
            Seed("ExpLab", "expfav").SetPassword("secret")
            Dim m As ManageFavorites = OpenManager(w)
            Dim ex As Form = Open(w, m.ButtonExport, "ExportFavorites")
            SetField(w, ex, "TextBoxFileName", file)
            w.Press(ex, "Export")
            w.WaitFor(Function() Not ex.Visible)
            ' The exported file text must not contain the password set on the favorite.
            Assert.DoesNotContain("secret", IO.File.ReadAllText(file))

            ' The favorite is removed so the import has something to bring back.
            w.Ui(Sub() Settings.FavoritesCollection.Remove(Favorite("expfav")))
            Dim im As Form = Open(w, m.ButtonImport, "ImportFavorites")
            SetField(w, im, "TextBoxFileName", file)
            w.Ui(Sub() CType(im.Controls.Find("RadioButtonDoNotOverwrite", True)(0), RadioButton).Checked = True)
            ' The count is read before the import to show how many favorites it adds.
            Dim count As Integer = Settings.FavoritesCollection.FavoritesList.Count
            w.Press(im, "Import")
            w.WaitFor(Function() Favorite("expfav") IsNot Nothing)
            Assert.Equal("ROOT\ExpLab", Favorite("expfav").EncodedFavoriteFolderPath)
            ' Exactly one more favorite: only the removed favorite is added back.
            Assert.Equal(count + 1, Settings.FavoritesCollection.FavoritesList.Count)
            w.PressAndSettle(m, "Close")
        End Using
        ' The file is deleted only after the window has closed.
        IO.File.Delete(file)
    End Sub

    ''' <summary>F2 saves the edited default connection; Cancel leaves it as it was.</summary>
    <Fact>
    Public Sub DefaultConnectionPropertiesAreSavedOnlyBySave()
        Using w As New MainWindow()
            ' The editor opens as a modal dialog, so Open queues the menu click and waits for it.
            Dim ed As Form = Open(w, w.Form.DefaultConnectionPropertiesToolStripMenuItem, "RDPPropertiesEditor")
            SetField(w, ed, "UserName", "carol")
            w.Press(ed, "Save")
            w.WaitFor(Function() Settings.DefaultConnection.UserName = "carol")
            ' Only the user name changes; the default connection's server name stays empty.
            Assert.Equal("", Settings.DefaultConnection.ServerName)

            ed = Open(w, w.Form.DefaultConnectionPropertiesToolStripMenuItem, "RDPPropertiesEditor")
            SetField(w, ed, "UserName", "dave")
            w.PressAndSettle(ed, "Cancel")
            ' Cancel leaves the user name saved by the first edit.
            Assert.Equal("carol", Settings.DefaultConnection.UserName)
        End Using
    End Sub

End Class
