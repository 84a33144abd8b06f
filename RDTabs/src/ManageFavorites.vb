''' <summary>
''' Implements a Windows Forms dialog for organizing saved connection favorites. It shows a tree of
''' folders built from the folder model in My.Settings.FavoritesFolders, and a list of the
''' subfolders and favorites in the selected folder. Favorites live in the flat
''' My.Settings.FavoritesCollection and belong to a folder only through their folder path array,
''' which is matched against a path computed from tree node text starting with "ROOT". Commands such
''' as new, rename, move, delete, edit, duplicate and import first change the folder model or the
''' favorites' paths, then rebuild the affected tree nodes and reload the list, and most of them
''' then save settings. A shared focus flag decides whether each command acts on the list selection
''' or on the selected tree node.
''' </summary>
Public Class ManageFavorites
    ''' <summary>
    ''' True when the list view last got focus or list items were dropped; False for the tree.
    ''' Delete, rename, edit, move and duplicate read it to choose between the selected list items
    ''' and the selected tree node, and the list's button-state handler does nothing while it is
    ''' False.
    ''' </summary>
    Private _LastFocusOnListView As Boolean = False
    Private _LVDragItem As ListViewItem = Nothing

    ''' <summary>
    ''' Builds the tree from settings first. ReloadTreeView returns the root node it has just
    ''' selected, and that node goes straight into ReloadListView, so the list opens showing the
    ''' root's subfolders and favorites.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ReloadListView(Me.ReloadTreeView)
    End Sub

    Private Sub TimerSetFocusAfterLoad_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerSetFocusAfterLoad.Tick
        ' Stopping the timer first makes this run only once. Focusing the tree after Load has
        ' finished raises its GotFocus handler, which clears the list-focus flag and sets the
        ' buttons for the selected tree node.
        Me.TimerSetFocusAfterLoad.Stop()
        Me.TreeViewFavoritesFolders.Focus()
    End Sub

    Private Sub ManageFavorites_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Focus is not set here; it is deferred to the timer's first tick.
        Me.TimerSetFocusAfterLoad.Start()
    End Sub

    Private Sub TreeViewFavoritesFolders_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TreeViewFavoritesFolders.GotFocus
        _LastFocusOnListView = False
        ' Getting focus does not change the selection, so AfterSelect is called by hand with the
        ' current node. That reloads the list, which also clears the list selection, and sets the
        ' folder-mode buttons.
        Me.TreeViewFavoritesFolders_AfterSelect(sender, New System.Windows.Forms.TreeViewEventArgs(Me.TreeViewFavoritesFolders.SelectedNode))
    End Sub

    Private Sub ListViewFavorites_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewFavorites.GotFocus
        _LastFocusOnListView = True
        ' Reruns the selection handler now that the flag is True, so the buttons reflect the list
        ' selection instead of the state left by the tree.
        Me.ListViewFavorites_SelectedIndexChanged(sender, System.EventArgs.Empty)
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ManageFavorites_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Persists pending changes to favorites and folders whenever the dialog closes, whichever
        ' way it was closed.
        My.Settings.Save()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Sets the enabled state and labels of the list-mode buttons and favorite context menu items
    ''' from the current list selection. While the tree has focus it changes nothing, so the
    ''' folder-mode state set by AfterSelect stays. It covers five cases: nothing selected, one
    ''' folder, one favorite, several items including a folder, and several favorites only.
    ''' </summary>
    Private Sub ListViewFavorites_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewFavorites.SelectedIndexChanged
        Dim containsSubfolder As Boolean = False

        If _LastFocusOnListView = True Then
            ' Items with ImageIndex 0 or 1 are treated as folders and 2 as favorites. A single
            ' folder anywhere in the selection is enough to switch the edit wording to batch mode
            ' and turn duplicating off.
            For Each selitem As ListViewItem In Me.ListViewFavorites.SelectedItems
                If selitem.ImageIndex = 0 OrElse selitem.ImageIndex = 1 Then
                    containsSubfolder = True
                    Exit For
                End If
            Next

            ' Nothing selected: every list-mode action is disabled and the labels fall back to
            ' their singular wording.
            If Me.ListViewFavorites.SelectedItems.Count < 1 Then
                Me.ButtonRename.Enabled = False
                Me.ButtonMove.Enabled = False
                Me.ButtonDelete.Enabled = False
                Me.ButtonEditFavorite.Enabled = False
                Me.ButtonEditFavorite.Text = "&Edit Favorite"
                Me.ButtonDuplicateFavorite.Enabled = False
                Me.ButtonDuplicateFavorite.Text = "D&uplicate Favorite"
                Me.MoveToolStripMenuItemFav.Enabled = False
                Me.DeleteSelectedItemsToolStripMenuItemFav.Enabled = False
                Me.EditFavoriteToolStripMenuItemFav.Enabled = False
                Me.EditFavoriteToolStripMenuItemFav.Text = "&Edit Favorite"
                Me.RenameFolderToolStripMenuItem1.Enabled = False
                Me.DuplicateFavoriteToolStripMenuItem.Enabled = False
                Me.DuplicateFavoriteToolStripMenuItem.Text = "D&uplicate Favorite"
            ElseIf Me.ListViewFavorites.SelectedItems.Count = 1 AndAlso containsSubfolder Then
                Me.ButtonRename.Enabled = True
                Me.ButtonMove.Enabled = True
                Me.ButtonDelete.Enabled = True
                Me.ButtonEditFavorite.Enabled = True
                Me.ButtonEditFavorite.Text = "Batch &Edit Favorites"
                Me.ButtonDuplicateFavorite.Enabled = False
                Me.ButtonDuplicateFavorite.Text = "D&uplicate Favorite"
                Me.MoveToolStripMenuItemFav.Enabled = True
                Me.DeleteSelectedItemsToolStripMenuItemFav.Enabled = True
                Me.EditFavoriteToolStripMenuItemFav.Enabled = True
                Me.EditFavoriteToolStripMenuItemFav.Text = "Batch &Edit Favorites"
                Me.RenameFolderToolStripMenuItem1.Enabled = True
                Me.DuplicateFavoriteToolStripMenuItem.Enabled = False
                Me.DuplicateFavoriteToolStripMenuItem.Text = "D&uplicate Favorite"
            ElseIf Me.ListViewFavorites.SelectedItems.Count = 1 Then
                Me.ButtonRename.Enabled = False
                Me.ButtonMove.Enabled = True
                Me.ButtonDelete.Enabled = True
                Me.ButtonEditFavorite.Enabled = True
                Me.ButtonEditFavorite.Text = "&Edit Favorite"
                Me.ButtonDuplicateFavorite.Enabled = True
                Me.ButtonDuplicateFavorite.Text = "D&uplicate Favorite"
                Me.MoveToolStripMenuItemFav.Enabled = True
                Me.DeleteSelectedItemsToolStripMenuItemFav.Enabled = True
                Me.EditFavoriteToolStripMenuItemFav.Enabled = True
                Me.EditFavoriteToolStripMenuItemFav.Text = "&Edit Favorite"
                Me.RenameFolderToolStripMenuItem1.Enabled = False
                Me.DuplicateFavoriteToolStripMenuItem.Enabled = True
                Me.DuplicateFavoriteToolStripMenuItem.Text = "D&uplicate Favorite"
            ElseIf containsSubfolder Then
                Me.ButtonRename.Enabled = False
                Me.ButtonMove.Enabled = True
                Me.ButtonDelete.Enabled = True
                Me.ButtonEditFavorite.Enabled = True
                Me.ButtonEditFavorite.Text = "Batch &Edit Favorites"
                Me.ButtonDuplicateFavorite.Enabled = False
                Me.ButtonDuplicateFavorite.Text = "D&uplicate Favorite"
                Me.MoveToolStripMenuItemFav.Enabled = True
                Me.DeleteSelectedItemsToolStripMenuItemFav.Enabled = True
                Me.EditFavoriteToolStripMenuItemFav.Enabled = True
                Me.EditFavoriteToolStripMenuItemFav.Text = "Batch &Edit Favorites"
                Me.RenameFolderToolStripMenuItem1.Enabled = False
                Me.DuplicateFavoriteToolStripMenuItem.Enabled = False
                Me.DuplicateFavoriteToolStripMenuItem.Text = "D&uplicate Favorite"
            Else
                Me.ButtonRename.Enabled = False
                Me.ButtonMove.Enabled = True
                Me.ButtonDelete.Enabled = True
                Me.ButtonEditFavorite.Enabled = True
                Me.ButtonEditFavorite.Text = "Batch &Edit Favorites"
                Me.ButtonDuplicateFavorite.Enabled = True
                Me.ButtonDuplicateFavorite.Text = "D&uplicate Favorites"
                Me.MoveToolStripMenuItemFav.Enabled = True
                Me.DeleteSelectedItemsToolStripMenuItemFav.Enabled = True
                Me.EditFavoriteToolStripMenuItemFav.Enabled = True
                Me.EditFavoriteToolStripMenuItemFav.Text = "Batch &Edit Favorites"
                Me.RenameFolderToolStripMenuItem1.Enabled = False
                Me.DuplicateFavoriteToolStripMenuItem.Enabled = True
                Me.DuplicateFavoriteToolStripMenuItem.Text = "D&uplicate Favorites"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the list for the newly selected node and sets the folder-mode buttons. Nodes.Item(0)
    ''' is the single root node added by ReloadTreeView. The root cannot be renamed, moved or
    ''' deleted, but batch edit stays available for it. Duplicate is off in both branches because it
    ''' works only on list items.
    ''' </summary>
    Private Sub TreeViewFavoritesFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewFavoritesFolders.AfterSelect
        ' ReloadListView runs the list's selection handler itself, so the button assignments below
        ' come after it and decide the final state.
        Me.ReloadListView(Me.TreeViewFavoritesFolders.SelectedNode)

        If Not Me.TreeViewFavoritesFolders.SelectedNode Is Me.TreeViewFavoritesFolders.Nodes.Item(0) Then
            Me.ButtonRename.Enabled = True
            Me.ButtonMove.Enabled = True
            Me.ButtonDelete.Enabled = True
            Me.ButtonEditFavorite.Enabled = True
            Me.ButtonEditFavorite.Text = "Batch &Edit Favorites"
            Me.ButtonDuplicateFavorite.Enabled = False
            Me.ButtonDuplicateFavorite.Text = "D&uplicate Favorite"
            Me.MoveToolStripMenuItemFol.Enabled = True
            Me.DeleteFolderToolStripMenuItemFol.Enabled = True
            Me.BatchEditFavoritesToolStripMenuItem.Enabled = True
        Else
            Me.ButtonRename.Enabled = False
            Me.ButtonMove.Enabled = False
            Me.ButtonDelete.Enabled = False
            Me.ButtonEditFavorite.Enabled = True
            Me.ButtonEditFavorite.Text = "Batch &Edit Favorites"
            Me.ButtonDuplicateFavorite.Enabled = False
            Me.ButtonDuplicateFavorite.Text = "D&uplicate Favorite"
            Me.MoveToolStripMenuItemFol.Enabled = False
            Me.DeleteFolderToolStripMenuItemFol.Enabled = False
            Me.BatchEditFavoritesToolStripMenuItem.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the properties editor seeded with the default connection. On OK the favorite is stored
    ''' under the selected folder's path (NodePathArray gives, for example, {"ROOT","Work"}) and the
    ''' list is reloaded. AddFavorite does its own validation, duplicate prompt and save.
    ''' </summary>
    Private Sub ButtonNewFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewFavorite.Click, NewFavoriteToolStripMenuItemFav.Click, NewFavoriteToolStripMenuItemFol.Click
        Dim propeditor As New RDPPropertiesEditor(My.Settings.DefaultConnection, False, False)
        propeditor.SetTitle("New Favorite")
        If propeditor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ManageFavorites.AddFavorite(propeditor.Properties, Me.NodePathArray(Me.TreeViewFavoritesFolders.SelectedNode))
            Me.ReloadListView(Me.TreeViewFavoritesFolders.SelectedNode)
        End If
    End Sub

    ''' <summary>
    ''' Deletes either the selected list items, which are favorites and subfolders of the selected
    ''' tree node, or, in tree mode, the selected folder with everything beneath it. A confirmation
    ''' comes first, and its wording depends on what is selected.
    ''' </summary>
    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click, DeleteFolderToolStripMenuItemFol.Click, DeleteSelectedItemsToolStripMenuItemFav.Click
        If _LastFocusOnListView Then
            If Me.ListViewFavorites.SelectedItems.Count = 1 Then
                ' With one item the prompt names it, with different wording for a favorite and a
                ' folder. Answering No exits before anything is removed.
                If Me.ListViewFavorites.SelectedItems.Item(0).ImageIndex = 2 Then
                    If MessageBox.Show("Are you sure you want to delete favorite """ & Me.ListViewFavorites.SelectedItems.Item(0).Text & """?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                End If
                If Me.ListViewFavorites.SelectedItems.Item(0).ImageIndex = 0 OrElse Me.ListViewFavorites.SelectedItems.Item(0).ImageIndex = 1 Then
                    If MessageBox.Show("Are you sure you want to delete folder """ & Me.ListViewFavorites.SelectedItems.Item(0).Text & """ and all subfolders and favorites?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                End If
            Else
                If MessageBox.Show("Are you sure you want to delete all selected items?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            ' Removing entries changes the settings collections and tree nodes but not the list
            ' items, so the selection can still be enumerated while deleting. The list is rebuilt
            ' at the end.
            For Each selectedItem As ListViewItem In Me.ListViewFavorites.SelectedItems
                If selectedItem.ImageIndex = 2 Then
                    Me.DeleteFavorite(selectedItem, Me.TreeViewFavoritesFolders.SelectedNode)
                Else
                    Me.DeleteFolder(selectedItem, Me.TreeViewFavoritesFolders.SelectedNode)
                End If
            Next

        Else
            ' Tree mode deletes the selected node itself. If that node is the root, its subfolders
            ' and favorites are removed but the node stays, because DeleteFolder only detaches
            ' nodes that have a parent.
            If MessageBox.Show("Are you sure you want to delete folder """ & Me.TreeViewFavoritesFolders.SelectedNode.Text & """ and all subfolders and favorites?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.DeleteFolder(CType(Me.TreeViewFavoritesFolders.SelectedNode, TreeNodeFolder))
            End If
        End If

        ' Saved once after all deletions, then the list is rebuilt for the node that is still
        ' selected.
        My.Settings.Save()
        Me.ReloadListView(Me.TreeViewFavoritesFolders.SelectedNode)
    End Sub

    Private Sub RenameFolderToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RenameFolderToolStripMenuItem.Click, RenameFolderToolStripMenuItem1.Click
        ' Both rename menu items share the button's logic, including its reading of the focus
        ' flag.
        Me.ButtonRename_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Asks for the new name first, then renames the one selected list folder or the selected tree
    ''' node. Any dialog result other than Cancel counts as confirmation.
    ''' </summary>
    Private Sub ButtonRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRename.Click
        Dim newFolderForm As New ManageFavorites_NewFolder()
        newFolderForm.Text = "Rename Favorite Folder"
        newFolderForm.Label1.Text = "Enter the new name for the selected folder:"
        If newFolderForm.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            If _LastFocusOnListView Then
                If Me.ListViewFavorites.SelectedItems.Count = 1 Then
                    Me.RenameFolder(Me.ListViewFavorites.SelectedItems.Item(0), Me.TreeViewFavoritesFolders.SelectedNode, newFolderForm.TextBoxFolderName.Text)
                Else
                    MessageBox.Show("Only one folder can be renamed at a time.", "Cannot rename folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                Me.RenameFolder(CType(Me.TreeViewFavoritesFolders.SelectedNode, TreeNodeFolder), newFolderForm.TextBoxFolderName.Text)
            End If

            My.Settings.Save()
            Me.ReloadListView(Me.TreeViewFavoritesFolders.SelectedNode)
        End If
    End Sub

    ''' <summary>
    ''' Renames by creating a sibling with the new name in the folder model, pointing the folder's
    ''' direct favorites at it, moving the subfolders under it and deleting the old folder. No name
    ''' is changed in place. The first check ignores case and surrounding spaces, so renaming "Work"
    ''' to " work " is rejected as the same name.
    ''' </summary>
    Private Sub RenameFolder(ByRef folder As TreeNodeFolder, ByVal newname As String)
        Dim foldercollectionindex As Integer = -1
        Dim oldfoldername As String = ""
        Dim parentnode As TreeNodeFolder = Nothing
        Dim dupTreeNode As System.Windows.Forms.TreeNode = Nothing

        oldfoldername = ""
        dupTreeNode = Nothing

        If folder.Text.Trim.ToUpper <> newname.Trim.ToUpper Then
            ' The folder and its parent must both carry folder-model references; otherwise the
            ' outer else reports that the favorites may be corrupt.
            If Not folder.GetFolderReference Is Nothing AndAlso Not folder.Parent Is Nothing AndAlso Not CType(folder.Parent, TreeNodeFolder).GetFolderReference Is Nothing Then
                ' The node's Name, which is its uppercased text, is kept so the node can be found
                ' again after the parent's children are rebuilt.
                oldfoldername = folder.Name
                parentnode = CType(folder.Parent, TreeNodeFolder)
                ' Refuses a name that any sibling already uses, comparing the folder model's names
                ' case-insensitively.
                For Each tn As System.Windows.Forms.TreeNode In parentnode.Nodes
                    If CType(tn, TreeNodeFolder).GetFolderReference.FolderName.ToUpper = newname.ToUpper Then
                        MessageBox.Show("A folder by that name already exists (folder names are case insensitive and leading and trailing white space is not included).", "Cannot rename folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Next

                ' AddChild returns the new child's index within the parent, or -1 when it cannot
                ' add it. That index is used below to read the new folder's path.
                foldercollectionindex = parentnode.GetFolderReference.AddChild(newname)
                If foldercollectionindex > -1 Then
                    ' Direct favorites are pointed at the new folder's path before anything is
                    ' deleted. DeleteFolder later removes every favorite still on the old path, so
                    ' this order keeps them.
                    For Each favobj As Object In Me.GetFavoritesInNode(folder)
                        If favobj.GetType Is GetType(RDPProp.RDPConnectionProperties) Then
                            For Each conprops As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
                                If conprops.FavoriteName.ToUpper = CType(favobj, RDPProp.RDPConnectionProperties).FavoriteName.ToUpper Then
                                    If RDPProp.RDPConnectionProperties.ArePathArraysEqual(conprops.GetFavoriteFolderPathArray, CType(favobj, RDPProp.RDPConnectionProperties).GetFavoriteFolderPathArray) Then
                                        conprops.SetFavoriteFolderPathArray(parentnode.GetFolderReference.Child(foldercollectionindex).PathArray(Nothing))
                                    End If
                                End If
                            Next
                        End If
                    Next

                    ' PopulateNextTreeNode clears and recreates the parent's child nodes, so the
                    ' node held in folder is now detached and must be found again by its saved
                    ' Name.
                    Me.PopulateNextTreeNode(parentnode, parentnode.GetFolderReference)
                    Me.ReloadListView(parentnode)
                    parentnode.Expand()

                    folder = Nothing
                    For Each ntn As System.Windows.Forms.TreeNode In parentnode.Nodes
                        If ntn.Name.ToUpper = oldfoldername.ToUpper Then
                            folder = CType(ntn, TreeNodeFolder)
                            Exit For
                        End If
                    Next

                    If Not folder Is Nothing Then
                        For Each tn As System.Windows.Forms.TreeNode In parentnode.Nodes
                            ' The new folder's node is found through its folder-model name; it
                            ' becomes the target for the old folder's subfolders.
                            If CType(tn, TreeNodeFolder).GetFolderReference.FolderName.ToUpper = newname.ToUpper Then
                                dupTreeNode = tn
                                Exit For
                            End If
                        Next

                        If Not dupTreeNode Is Nothing Then
                            Dim folderList As New List(Of System.Windows.Forms.TreeNode)

                            ' The child nodes are copied into a list first, because each
                            ' MoveFolderTree call deletes the moved node from folder.Nodes and
                            ' would otherwise change the collection being enumerated.
                            For Each subtn As System.Windows.Forms.TreeNode In folder.Nodes
                                folderList.Add(subtn)
                            Next

                            For Each subtn As System.Windows.Forms.TreeNode In folderList
                                ' Each subfolder's model subtree is copied under the new folder
                                ' and its favorites are re-pointed before the old subnode is
                                ' deleted.
                                Me.MoveFolderTree(subtn, dupTreeNode)
                            Next

                            ' By now the old folder holds no favorites and no subfolder nodes, so
                            ' deleting it only removes its model entry and its node.
                            Me.DeleteFolder(folder)

                            ' The parent's nodes are rebuilt again, and the renamed folder is then
                            ' selected by its Name, which is the uppercased new name.
                            Me.PopulateNextTreeNode(parentnode, parentnode.GetFolderReference)
                            Me.ReloadListView(parentnode)
                            parentnode.Expand()

                            For Each ntn As System.Windows.Forms.TreeNode In parentnode.Nodes
                                If ntn.Name.ToUpper = newname.ToUpper Then
                                    Me.TreeViewFavoritesFolders.SelectedNode = ntn
                                    Exit For
                                End If
                            Next
                        Else
                            MessageBox.Show("Unable to find the target folder's original node - your favorites might be corrupt.", "Cannot rename folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    Else
                        MessageBox.Show("Unable to determine the target folder's node reference - your favorites might be corrupt.", "Cannot rename folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Else
                    MessageBox.Show("Unable to determine the target folder's index within its parent - your favorites might be corrupt.", "Cannot rename folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("Unable to determine the target folder's parent - your favorites might be corrupt.", "Cannot rename folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Else
            MessageBox.Show("The new name is the same as the old name (folder names are case insensitive and leading and trailing white space is not included).", "Cannot rename folder", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Maps a list item to the child of node whose text matches it, ignoring case and surrounding
    ''' spaces, and renames that child. The check uses the first selected item's ImageIndex, and
    ''' only values below 2 (folders) qualify.
    ''' </summary>
    Private Sub RenameFolder(ByRef lviFolder As ListViewItem, ByRef node As TreeNode, ByVal newname As String)
        If Me.ListViewFavorites.SelectedItems.Item(0).ImageIndex < 2 Then
            For Each tntn As TreeNode In node.Nodes
                If tntn.Text.Trim.ToUpper = lviFolder.Text.Trim.ToUpper Then
                    ' Stops right after the rename, because the rename rebuilds node's children
                    ' while they are being enumerated here.
                    Me.RenameFolder(CType(tntn, TreeNodeFolder), newname)
                    Exit Sub
                End If
            Next
        Else
            MessageBox.Show("Favorites can only be renamed by changing the ""Display Name"" when editing the properties of a Favorite.", "Cannot rename favorite by using the ""Rename Folder"" button", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Deletes a folder from the bottom up: first its subfolders, then the favorites whose path
    ''' equals this node's path, then its entry in the parent's folder model, and finally the tree
    ''' node. Passing Nothing returns at once.
    ''' </summary>
    Private Sub DeleteFolder(ByRef folder As TreeNodeFolder)
        Dim favobj As RDPProp.RDPConnectionProperties

        If folder Is Nothing Then Exit Sub

        If folder.Nodes.Count > 0 Then
            ' Subfolders are copied into a list because each recursive call removes its own node
            ' from folder.Nodes.
            Dim subfolders As New List(Of TreeNodeFolder)
            For Each subfolder As TreeNodeFolder In folder.Nodes
                subfolders.Add(subfolder)
            Next
            For Each subfolder As TreeNodeFolder In subfolders
                Me.DeleteFolder(subfolder)
            Next
        End If

        ' GetFavoritesInNode builds a new ArrayList, so removing favorites from settings during
        ' this loop does not disturb the loop.
        For Each favobj In Me.GetFavoritesInNode(folder)
            Me.DeleteFavorite(favobj)
        Next

        ' ChildIndexOf finds the folder's position in its parent's model and RemoveChild drops it
        ' there. This is skipped when any of the references is missing.
        If Not folder.GetFolderReference Is Nothing AndAlso Not folder.Parent Is Nothing AndAlso Not CType(folder.Parent, TreeNodeFolder).GetFolderReference Is Nothing Then
            CType(folder.Parent, TreeNodeFolder).GetFolderReference.RemoveChild(CType(folder.Parent, TreeNodeFolder).GetFolderReference.ChildIndexOf(folder.GetFolderReference()))
        End If

        ' Only nodes with a parent are detached, so the root node is never removed here.
        If Not folder.Parent Is Nothing Then
            folder.Remove()
        End If
    End Sub

    ''' <summary>
    ''' Finds the child of node whose text matches the list item, ignoring case, and deletes it. It
    ''' exits right away because the deletion removes that child from node.Nodes.
    ''' </summary>
    Private Sub DeleteFolder(ByRef lviFolder As ListViewItem, ByRef node As TreeNode)
        For Each treeFolder As TreeNodeFolder In node.Nodes
            If treeFolder.Text.ToUpper = lviFolder.Text.ToUpper Then
                Me.DeleteFolder(treeFolder)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes the favorite from settings. When a node is given, the removal happens only if the
    ''' favorite's folder path matches that node's path.
    ''' </summary>
    Private Sub DeleteFavorite(ByRef favorite As RDPProp.RDPConnectionProperties, Optional ByRef node As TreeNode = Nothing)
        If node Is Nothing OrElse Me.FavoriteIsInNode(favorite, node) Then
            My.Settings.FavoritesCollection.Remove(favorite)
        End If
    End Sub

    ''' <summary>
    ''' Handles only items with ImageIndex 2. The first favorite whose name matches the item text,
    ''' ignoring case, and whose path equals the node's path is removed, and the loop stops straight
    ''' after the removal.
    ''' </summary>
    Private Sub DeleteFavorite(ByRef lviFav As ListViewItem, ByRef node As TreeNode)
        If Not lviFav Is Nothing AndAlso Not node Is Nothing AndAlso lviFav.ImageIndex = 2 Then
            For Each conprop As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
                If conprop.FavoriteName.ToUpper = lviFav.Text.ToUpper AndAlso Me.FavoriteIsInNode(conprop, node) Then
                    My.Settings.FavoritesCollection.Remove(conprop)
                    Exit Sub
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Handles single and batch editing. In list mode, one favorite opens the normal editor on that
    ''' favorite, while several items or any folder collect favorites and open the editor in batch
    ''' mode. In tree mode the selected folder's favorites are batch-edited, either directly or
    ''' recursively, as chosen in the question dialog.
    ''' </summary>
    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditFavorite.Click, EditFavoriteToolStripMenuItemFav.Click, BatchEditFavoritesToolStripMenuItem.Click
        Dim origfav As RDPProp.RDPConnectionProperties = Nothing

        If _LastFocusOnListView Then
            Dim prop As RDPPropertiesEditor
            Dim foundFolder As Boolean = False
            Dim editedFavorites As List(Of RDPProp.RDPConnectionProperties)

            If Me.ListViewFavorites.SelectedItems.Count >= 1 Then
                Dim msgBox As New BatchFavoritesEditQuestionDialog()
                editedFavorites = New List(Of RDPProp.RDPConnectionProperties)

                ' Collects every favorite in the current folder whose name matches a selected
                ' favorite item. Folder items only set foundFolder at this stage.
                For Each selItem As ListViewItem In Me.ListViewFavorites.SelectedItems
                    If selItem.ImageIndex = 2 Then
                        For Each conprop As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
                            If conprop.FavoriteName.ToUpper = selItem.Text.ToUpper AndAlso Me.FavoriteIsInNode(conprop, Me.TreeViewFavoritesFolders.SelectedNode) Then
                                editedFavorites.Add(conprop)
                            End If
                        Next
                    ElseIf selItem.ImageIndex = 0 OrElse selItem.ImageIndex = 1 Then
                        foundFolder = True
                    End If
                Next

                ' Batch path: more than one item is selected, or a single folder is selected.
                If Me.ListViewFavorites.SelectedItems.Count > 1 OrElse foundFolder Then
                    If foundFolder Then
                        ' The recursion question is asked only when a folder is among the selected
                        ' items. With favorites only, exactly the collected favorites are edited.
                        If msgBox.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

                        If msgBox.BatchMode = BatchFavoritesEditQuestionDialog.BatchModeEnum.Recursive Then
                            For Each selItem As ListViewItem In Me.ListViewFavorites.SelectedItems
                                If selItem.ImageIndex = 0 OrElse selItem.ImageIndex = 1 Then
                                    For Each tn As TreeNode In Me.TreeViewFavoritesFolders.SelectedNode.Nodes
                                        If tn.Text.ToUpper = selItem.Text.ToUpper Then
                                            ' GetFavoritesInAllSubNodes returns the favorites of
                                            ' the matched folder and of every folder below it.
                                            editedFavorites.AddRange(Me.GetFavoritesInAllSubNodes(tn))
                                        End If
                                    Next
                                End If
                            Next
                        Else
                            For Each selItem As ListViewItem In Me.ListViewFavorites.SelectedItems
                                If selItem.ImageIndex = 0 OrElse selItem.ImageIndex = 1 Then
                                    For Each tn As TreeNode In Me.TreeViewFavoritesFolders.SelectedNode.Nodes
                                        If tn.Text.ToUpper = selItem.Text.ToUpper Then
                                            ' Non-recursive mode takes only the favorites directly
                                            ' inside each selected folder.
                                            Dim favcol As ArrayList = Me.GetFavoritesInNode(tn)

                                            For Each obj As Object In favcol
                                                If obj.GetType Is GetType(RDPProp.RDPConnectionProperties) Then
                                                    editedFavorites.Add(obj)
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    End If

                    ' With the third argument True the editor opens in batch mode on the default
                    ' connection values. Properties(conprops) returns the object to store for each
                    ' favorite, and each favorite is replaced by removing the old object and
                    ' adding the new one.
                    prop = New RDPPropertiesEditor(My.Settings.DefaultConnection, False, True)
                    If prop.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        For Each conprops As RDPProp.RDPConnectionProperties In editedFavorites
                            Dim rdpprops As RDPProp.RDPConnectionProperties = prop.Properties(conprops)
                            My.Settings.FavoritesCollection.Remove(conprops)
                            My.Settings.FavoritesCollection.Add(rdpprops)
                        Next
                    End If

                    ' Saved and reloaded even when the batch editor was cancelled.
                    My.Settings.Save()
                    Me.ReloadListView(Me.TreeViewFavoritesFolders.SelectedNode)
                End If
            End If

            ' Single favorite: it is found by name within the current folder, edited, and the sub
            ' exits after the first successful save.
            If Me.ListViewFavorites.SelectedItems.Count = 1 AndAlso Not foundFolder Then
                For Each conprops As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
                    If conprops.FavoriteName.ToUpper = Me.ListViewFavorites.SelectedItems.Item(0).Text.ToUpper AndAlso Me.FavoriteIsInNode(conprops, Me.TreeViewFavoritesFolders.SelectedNode) Then
                        prop = New RDPPropertiesEditor(conprops, False, False)
                        If prop.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            ' An empty server name or display name abandons the edit and leaves
                            ' the stored favorite unchanged. A name made only of spaces has a
                            ' length above zero and passes.
                            If prop.Properties.ServerName.Length < 1 Then
                                System.Windows.Forms.MessageBox.Show("Server name cannot be blank.", "Cannot edit favorite", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                                Exit Sub
                            End If

                            If prop.Properties.FavoriteName.Length < 1 Then
                                System.Windows.Forms.MessageBox.Show("Dsiplay name cannot be blank.", "Cannot edit favorite", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                                Exit Sub
                            End If

                            ' A clash is searched for only when the display name changed, ignoring
                            ' case, and it must match both the name and the folder path of the
                            ' edited properties. Example: renaming "Srv" to "DB" while "db" exists
                            ' in the same folder asks whether to replace "db".
                            If prop.Properties.FavoriteName.ToUpper <> conprops.FavoriteName.ToUpper AndAlso Not My.Settings.FavoritesCollection.FavoritesList Is Nothing Then
                                For Each condup As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
                                    If condup.FavoriteName.ToUpper = prop.Properties.FavoriteName.ToUpper AndAlso RDPProp.RDPConnectionProperties.ArePathArraysEqual(condup.GetFavoriteFolderPathArray, prop.Properties.GetFavoriteFolderPathArray) Then
                                        origfav = condup
                                        Exit For
                                    End If
                                Next
                            End If

                            If Not origfav Is Nothing Then
                                If System.Windows.Forms.MessageBox.Show("A favorite already exists using the same display name in that folder.  Would you like to replace it?", "Favorite Already Exists", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                    My.Settings.FavoritesCollection.Remove(origfav)
                                Else
                                    Exit Sub
                                End If
                            End If

                            ' The old object is removed and the editor's result added, so the
                            ' favorite is replaced rather than changed in place.
                            My.Settings.FavoritesCollection.Remove(conprops)

                            My.Settings.FavoritesCollection.Add(prop.Properties)

                            My.Settings.Save()
                            Me.ReloadListView(Me.TreeViewFavoritesFolders.SelectedNode)
                            ' Exits at once, so the loop does not go on enumerating a collection
                            ' that has just been changed.
                            Exit Sub
                        End If
                    End If
                Next
            End If
        Else
            ' Tree mode needs a selected folder; with none there is nothing to edit.
            If Me.TreeViewFavoritesFolders.SelectedNode Is Nothing Then Exit Sub

            Dim msgBox As New BatchFavoritesEditQuestionDialog()
            If msgBox.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                Dim prop As RDPPropertiesEditor
                Dim editedFavorites As List(Of RDPProp.RDPConnectionProperties)

                ' NoRecursion edits only the folder's direct favorites; any other mode edits the
                ' whole subtree.
                If msgBox.BatchMode = BatchFavoritesEditQuestionDialog.BatchModeEnum.NoRecursion Then
                    editedFavorites = New List(Of RDPProp.RDPConnectionProperties)

                    For Each obj As Object In Me.GetFavoritesInNode(Me.TreeViewFavoritesFolders.SelectedNode)
                        If obj.GetType Is GetType(RDPProp.RDPConnectionProperties) Then
                            editedFavorites.Add(obj)
                        End If
                    Next
                Else
                    editedFavorites = Me.GetFavoritesInAllSubNodes(Me.TreeViewFavoritesFolders.SelectedNode)
                End If

                prop = New RDPPropertiesEditor(My.Settings.DefaultConnection, False, True)
                If prop.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    For Each conprops As RDPProp.RDPConnectionProperties In editedFavorites
                        Dim rdpprops As RDPProp.RDPConnectionProperties = prop.Properties(conprops)
                        My.Settings.FavoritesCollection.Remove(conprops)
                        My.Settings.FavoritesCollection.Add(rdpprops)
                    Next
                End If

                ' As in list mode, settings are saved and the list reloaded whether or not the
                ' editor returned OK.
                My.Settings.Save()
                Me.ReloadListView(Me.TreeViewFavoritesFolders.SelectedNode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Collects favorites in pre-order: first the start node's own favorites, in sorted order, then
    ''' those of each child subtree in tree order. For example, Work holding A with a child Lab
    ''' holding B gives [A, B].
    ''' </summary>
    Private Function GetFavoritesInAllSubNodes(ByVal startNode As System.Windows.Forms.TreeNode) As List(Of RDPProp.RDPConnectionProperties)
        Dim favList As New List(Of RDPProp.RDPConnectionProperties)

        For Each obj As Object In Me.GetFavoritesInNode(startNode)
            If obj.GetType Is GetType(RDPProp.RDPConnectionProperties) Then
                favList.Add(obj)
            End If
        Next

        For Each tn As System.Windows.Forms.TreeNode In startNode.Nodes
            Dim subfavs As List(Of RDPProp.RDPConnectionProperties) = Me.GetFavoritesInAllSubNodes(tn)
            For Each conprop As RDPProp.RDPConnectionProperties In subfavs
                favList.Add(conprop)
            Next
        Next

        Return favList
    End Function

    ''' <summary>
    ''' Appends n and then all of its descendants depth-first to l and returns that same list. A
    ''' Nothing node adds nothing.
    ''' </summary>
    Private Function RecurseSubNodes(ByVal n As System.Windows.Forms.TreeNode, ByVal l As List(Of System.Windows.Forms.TreeNode)) As List(Of System.Windows.Forms.TreeNode)
        If Not n Is Nothing Then
            l.Add(n)
            For Each c As System.Windows.Forms.TreeNode In n.Nodes
                l = Me.RecurseSubNodes(c, l)
            Next
        End If
        Return l
    End Function

    ''' <summary>
    ''' Rebuilds the list for node: child folders come first with ImageIndex 0 in tree order, then
    ''' the node's favorites with ImageIndex 2 in the order of SortedFavoritesList. A Nothing node
    ''' leaves the list as it is.
    ''' </summary>
    Private Sub ReloadListView(ByRef node As System.Windows.Forms.TreeNode)
        If Not node Is Nothing Then
            Me.ListViewFavorites.Items.Clear()
            Me.ListViewFavorites.SelectedItems.Clear()
            ' Running the handler with the emptied selection puts the list-mode buttons back to
            ' their disabled state; it has no effect while the tree has focus.
            Me.ListViewFavorites_SelectedIndexChanged(Me, New EventArgs())

            ' Without a loaded favorites collection the list stays empty, and even the folders are
            ' not listed.
            If Not My.Settings.FavoritesCollection Is Nothing AndAlso Not My.Settings.FavoritesCollection.SortedFavoritesList Is Nothing Then
                For Each subnode As System.Windows.Forms.TreeNode In node.Nodes
                    Me.ListViewFavorites.Items.Add(subnode.Text).ImageIndex = 0
                Next

                For Each fav As Object In Me.GetFavoritesInNode(node)
                    Me.ListViewFavorites.Items.Add(CType(fav, RDPProp.RDPConnectionProperties).FavoriteName).ImageIndex = 2
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns a new ArrayList of the favorites whose folder path equals the node's computed path,
    ''' in the order of SortedFavoritesList. Favorites in subfolders are not included.
    ''' </summary>
    Private Function GetFavoritesInNode(ByRef node As System.Windows.Forms.TreeNode) As ArrayList
        Dim favCol As ArrayList = New ArrayList()

        For Each favObj As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.SortedFavoritesList
            If FavoriteIsInNode(favObj, node) Then
                favCol.Add(favObj)
            End If
        Next

        Return favCol
    End Function

    ''' <summary>
    ''' Discards every tree node and rebuilds the tree from My.Settings.FavoritesFolders under a
    ''' single root titled "Favorites", then selects and returns that root. Selecting it raises
    ''' AfterSelect, and any node references held from before become detached.
    ''' </summary>
    Private Function ReloadTreeView() As TreeNodeFolder
        Me.TreeViewFavoritesFolders.Nodes.Clear()
        Dim rootnode As New TreeNodeFolder("Favorites")
        ' Every node's Name is its uppercased text, which lets Nodes.Item(key) and name
        ' comparisons find children by uppercased folder name.
        rootnode.Name = rootnode.Text.ToUpper
        Me.TreeViewFavoritesFolders.Nodes.Add(rootnode)
        If Not My.Settings.FavoritesFolders Is Nothing Then
            Me.PopulateNextTreeNode(rootnode, My.Settings.FavoritesFolders)
        End If
        rootnode.Expand()
        Me.TreeViewFavoritesFolders.SelectedNode = rootnode
        Return rootnode
    End Function

    ''' <summary>
    ''' Recreates curNode's children from curFolder's children, recursively, and each new node keeps
    ''' a reference to its folder-model entry. When the model folder has no children, the existing
    ''' child nodes are left untouched.
    ''' </summary>
    Private Sub PopulateNextTreeNode(ByVal curNode As TreeNodeFolder, ByVal curFolder As RDPFavorites.FavoritesFolder)
        If Not curFolder Is Nothing AndAlso curFolder.ChildrenCount > 0 Then
            curNode.Nodes.Clear()
            Dim newfolder As RDPFavorites.FavoritesFolder
            For Each newfolder In curFolder.Children
                Dim newnode As New TreeNodeFolder(newfolder.FolderName, newfolder)
                newnode.Name = newnode.Text.ToUpper
                curNode.Nodes.Add(newnode)
                PopulateNextTreeNode(newnode, newfolder)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Validates and stores one favorite. An explicit path overrides the favorite's own path, and a
    ''' missing path becomes the default root path. A blank server or display name is rejected with
    ''' a message, and an existing favorite with the same name (ignoring case) in the same folder is
    ''' replaced only if the user agrees. Settings are saved on success.
    ''' </summary>
    Public Shared Sub AddFavorite(ByRef newFav As RDPProp.RDPConnectionProperties, Optional ByVal newPath As String() = Nothing)
        Dim foundObj As RDPProp.RDPConnectionProperties = Nothing

        ' NodePathArray returns Nothing for a Nothing node, so when no tree node is selected the
        ' favorite keeps its own path.
        If Not newPath Is Nothing Then newFav.SetFavoriteFolderPathArray(newPath)
        If newFav.GetFavoriteFolderPathArray Is Nothing Then newFav.SetFavoriteFolderPathArray(RDPProp.RDPConnectionProperties.GetDefaultRootPath)
        If newFav.ServerName.Length < 1 Then
            System.Windows.Forms.MessageBox.Show("Server name cannot be blank.", "Cannot add favorite", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If

        If newFav.FavoriteName.Length < 1 Then
            System.Windows.Forms.MessageBox.Show("Display name cannot be blank.", "Cannot add favorite", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
        End If

        If Not My.Settings.FavoritesCollection.FavoritesList Is Nothing Then
            For Each favObj As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
                If favObj.FavoriteName.ToUpper = newFav.FavoriteName.ToUpper AndAlso RDPProp.RDPConnectionProperties.ArePathArraysEqual(favObj.GetFavoriteFolderPathArray, newFav.GetFavoriteFolderPathArray) Then
                    foundObj = favObj
                    Exit For
                End If
            Next
        End If

        ' Answering No leaves the collection unchanged and returns without saving.
        If Not foundObj Is Nothing Then
            Dim duprslt As System.Windows.Forms.DialogResult = System.Windows.Forms.MessageBox.Show("A favorite already exists using the same display name in that folder.  Would you like to replace it?", "Favorite Already Exists", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
            If duprslt = Windows.Forms.DialogResult.Yes Then
                My.Settings.FavoritesCollection.Remove(foundObj)
            Else
                Exit Sub
            End If
        End If

        My.Settings.FavoritesCollection.Add(newFav)

        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Membership is decided by path equality alone, so a favorite inside a subfolder of node is
    ''' not counted as in node.
    ''' </summary>
    Private Function FavoriteIsInNode(ByVal fav As RDPProp.RDPConnectionProperties, ByVal node As TreeNode) As Boolean
        Return RDPProp.RDPConnectionProperties.ArePathArraysEqual(fav.GetFavoriteFolderPathArray, NodePathArray(node))
    End Function

    ''' <summary>
    ''' Turns a tree node into the folder path that favorites use: the root contributes "ROOT"
    ''' instead of its text, and each deeper node contributes its Text. For "Lab" under "Work" under
    ''' the root the result is {"ROOT","Work","Lab"}. The root alone gives {"ROOT"}, and a Nothing
    ''' node gives Nothing.
    ''' </summary>
    Private Function NodePathArray(ByVal node As TreeNode) As String()
        Dim nodepath As ArrayList = New ArrayList
        nodepath = Me.NodePathArray(node, nodepath)
        If Not nodepath Is Nothing AndAlso nodepath.Count > 0 Then
            Dim arr(nodepath.Count - 1) As String
            For i As Integer = 0 To arr.Length - 1
                arr(i) = nodepath.Item(i).ToString
            Next

            Return arr
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Walks upward, inserting each name at index 0 so the outermost ancestor ends up first.
    ''' Reaching a parentless node inserts "ROOT" and ends the recursion.
    ''' </summary>
    Private Function NodePathArray(ByVal node As TreeNode, ByVal nodePath As ArrayList) As ArrayList
        If node Is Nothing Then Return Nothing
        If node.Parent Is Nothing Then
            nodePath.Insert(0, "ROOT")
            Return nodePath
        Else
            nodePath.Insert(0, node.Text)
            Return Me.NodePathArray(node.Parent, nodePath)
        End If
    End Function

    ''' <summary>
    ''' Adds a child named in the dialog to the selected folder's model and rebuilds that node's
    ''' children. AddChild returning -1 is reported as a name already in use.
    ''' </summary>
    Private Sub ButtonNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewFolder.Click, NewFolderToolStripMenuItemFol.Click, NewFolderToolStripMenuItemFav.Click
        If Not Me.TreeViewFavoritesFolders.SelectedNode Is Nothing Then
            Dim newfolderdialog As New ManageFavorites_NewFolder()
            newfolderdialog.ShowDialog()

            ' The dialog's result is read from its DialogResult property after the modal call
            ' returns.
            If newfolderdialog.DialogResult <> Windows.Forms.DialogResult.Cancel Then
                If Not Me.TreeViewFavoritesFolders.SelectedNode Is Nothing AndAlso Not CType(Me.TreeViewFavoritesFolders.SelectedNode, TreeNodeFolder).GetFolderReference Is Nothing Then
                    If CType(Me.TreeViewFavoritesFolders.SelectedNode, TreeNodeFolder).GetFolderReference.AddChild(newfolderdialog.TextBoxFolderName.Text) > -1 Then
                        Me.PopulateNextTreeNode(CType(Me.TreeViewFavoritesFolders.SelectedNode, TreeNodeFolder), CType(Me.TreeViewFavoritesFolders.SelectedNode, TreeNodeFolder).GetFolderReference)
                        Me.ReloadListView(Me.TreeViewFavoritesFolders.SelectedNode)
                        Me.TreeViewFavoritesFolders.SelectedNode.Expand()
                    Else
                        System.Windows.Forms.MessageBox.Show("Cannot add new folder.  A subfolder by that name already exists in the selected folder.", "Cannot add new folder", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    End If
                Else
                    System.Windows.Forms.MessageBox.Show("Cannot add new folder.  An unexpected error has occurred!", "Cannot add new folder", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking one favorite opens its editor. Double-clicking a folder selects the matching
    ''' child tree node, whose AfterSelect then loads that folder's contents.
    ''' </summary>
    Private Sub ListViewFavorites_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewFavorites.DoubleClick
        If Me.ListViewFavorites.SelectedItems.Count = 1 Then
            If Me.ListViewFavorites.SelectedItems.Item(0).ImageIndex = 2 Then
                Me.ButtonEdit_Click(sender, e)
            ElseIf Me.ListViewFavorites.SelectedItems.Item(0).ImageIndex = 0 OrElse Me.ListViewFavorites.SelectedItems.Item(0).ImageIndex = 1 Then
                If Not Me.TreeViewFavoritesFolders.SelectedNode Is Nothing AndAlso Not Me.TreeViewFavoritesFolders.SelectedNode.Nodes Is Nothing Then
                    For Each subfolder As System.Windows.Forms.TreeNode In Me.TreeViewFavoritesFolders.SelectedNode.Nodes
                        If subfolder.Text.ToUpper = Me.ListViewFavorites.SelectedItems.Item(0).Text.ToUpper Then
                            Me.TreeViewFavoritesFolders.SelectedNode = subfolder
                            Exit For
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub TreeViewFavoritesFolders_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeViewFavoritesFolders.DragDrop
        ' Drag coordinates are in screen space and are converted to tree client coordinates to
        ' find the destination node.
        Dim moveToNode As TreeNodeFolder = CType(Me.TreeViewFavoritesFolders.GetNodeAt(Me.TreeViewFavoritesFolders.PointToClient(New Point(e.X, e.Y))), TreeNodeFolder)
        If e.Data.GetDataPresent(GetType(TreeNodeFolder)) Then
            ' The dragged node is the tree's selected node, because MouseDown selected it before
            ' starting the drag, and PerformMove moves SelectedNode. A drop onto a node with the
            ' same path is ignored.
            Dim moveNode As TreeNodeFolder = CType(e.Data.GetData(GetType(TreeNodeFolder)), TreeNodeFolder)
            If Not moveToNode Is Nothing AndAlso Not moveNode Is Nothing AndAlso Me.AreNodesEqual(moveToNode, moveNode) = False Then
                _LastFocusOnListView = False
                Me.PerformMove(moveToNode)
            End If
        ElseIf e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) Then
            ' Dropped list items are moved out of the selected folder into the node under the
            ' cursor, so the flag is set to list mode for PerformMove.
            _LastFocusOnListView = True
            Me.PerformMove(moveToNode)
        End If
    End Sub

    Private Sub TreeViewFavoritesFolders_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeViewFavoritesFolders.DragOver
        ' Allows a move only over an existing node, and only for a dragged tree folder or list
        ' selection. Anything else shows no-drop, so a drop on empty space does not reach
        ' DragDrop.
        If (Not Me.TreeViewFavoritesFolders.GetNodeAt(Me.TreeViewFavoritesFolders.PointToClient(New Point(e.X, e.Y))) Is Nothing) AndAlso (e.Data.GetDataPresent(GetType(TreeNodeFolder)) OrElse e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection))) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TreeViewFavoritesFolders_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeViewFavoritesFolders.MouseDown
        ' Selects the node under the cursor before a drag can start, so the dragged node is the
        ' selected node.
        If Not Me.TreeViewFavoritesFolders.GetNodeAt(e.X, e.Y) Is Nothing Then
            Me.TreeViewFavoritesFolders.SelectedNode = Me.TreeViewFavoritesFolders.GetNodeAt(e.X, e.Y)
        End If

        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Every left press starts a drag of the selected node; the drop handlers decide
            ' whether anything moves.
            Me.DoDragDrop(Me.TreeViewFavoritesFolders.SelectedNode, DragDropEffects.Move)
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected list items into the folder item they were dropped on. The drop is ignored
    ''' when the target item is itself selected, and the target is matched by text, ignoring case,
    ''' to a child of the selected tree node.
    ''' </summary>
    Private Sub ListViewFavorites_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListViewFavorites.DragDrop
        Dim targetpoint As Point = Me.ListViewFavorites.PointToClient(New Point(e.X, e.Y))
        Dim targetitem As ListViewItem = Me.ListViewFavorites.GetItemAt(targetpoint.X, targetpoint.Y)
        If Not targetitem Is Nothing AndAlso Not Me.TreeViewFavoritesFolders.SelectedNode Is Nothing AndAlso Not Me.ListViewFavorites.SelectedItems Is Nothing Then
            'Make sure the target isn't in the list of items to be moved
            For Each lvi As ListViewItem In Me.ListViewFavorites.SelectedItems
                If targetitem Is lvi Then Exit Sub
            Next
            For Each treeob As TreeNodeFolder In Me.TreeViewFavoritesFolders.SelectedNode.Nodes
                If treeob.Text.ToUpper = targetitem.Text.ToUpper Then
                    _LastFocusOnListView = True
                    Me.PerformMove(treeob)
                End If
            Next
        End If
    End Sub

    Private Sub ListViewFavorites_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListViewFavorites.DragOver
        Dim targetpoint As Point = Me.ListViewFavorites.PointToClient(New Point(e.X, e.Y))
        Dim targetitem As ListViewItem = Me.ListViewFavorites.GetItemAt(targetpoint.X, targetpoint.Y)
        ' Only folder items with ImageIndex 0 accept a drop of list items.
        If e.Data.GetDataPresent(GetType(ListView.SelectedListViewItemCollection)) AndAlso Not targetitem Is Nothing AndAlso targetitem.ImageIndex = 0 Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub ListViewFavorites_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListViewFavorites.ItemDrag
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Drags the whole selected item collection, which is the data type that both drop
            ' handlers check for.
            Me.DoDragDrop(Me.ListViewFavorites.SelectedItems, DragDropEffects.Move)
        End If
    End Sub

    ''' <summary>
    ''' Validates and then moves either the selected list items, from the selected tree node into
    ''' moveToNode, or in tree mode the selected node itself. Every item is checked before any item
    ''' is moved, so a conflict on one item aborts the whole move. Afterwards the tree and list are
    ''' rebuilt from settings and the root becomes selected.
    ''' </summary>
    Private Sub PerformMove(ByVal moveToNode As TreeNodeFolder)
        If _LastFocusOnListView Then
            If Me.ListViewFavorites.SelectedItems.Count < 1 Then
                MessageBox.Show("No objects are currently selected to move.", "Cannot move", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Compares computed paths rather than node objects, so any node with the same path as
            ' the current folder counts as the same folder.
            If Me.AreNodesEqual(Me.TreeViewFavoritesFolders.SelectedNode, moveToNode) Then
                MessageBox.Show("Source and desination folders are the same.", "Cannot move", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            For Each lvi As ListViewItem In Me.ListViewFavorites.SelectedItems
                Dim destFolder As RDPFavorites.FavoritesFolder = RDPFavorites.FavoritesFolder.GetFolderNodeFromPathArray(Me.NodePathArray(moveToNode), My.Settings.FavoritesFolders, 0)

                ' A Nothing lookup falls back to the root folder collection, matching how a move
                ' to the root node is handled.
                If destFolder Is Nothing Then
                    destFolder = My.Settings.FavoritesFolders
                End If

                If lvi.ImageIndex = 0 OrElse lvi.ImageIndex = 1 Then
                    ' Nodes.Item(key) finds the moved folder by its uppercased text, which is its
                    ' Name. Moving a folder into itself or into one of its descendants is refused.
                    If Me.IsNodeChildOfNode(Me.TreeViewFavoritesFolders.SelectedNode.Nodes.Item(lvi.Text.ToUpper), moveToNode) Then
                        MessageBox.Show("A folder cannot be moved inside itself or its children.", "Cannot move", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    For Each tfobj As TreeNodeFolder In moveToNode.Nodes
                        If tfobj.Text.ToUpper = lvi.Text.ToUpper Then
                            MessageBox.Show("Destination folder already contains a folder by the same name as the one being moved.", "Cannot move", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    Next
                ElseIf lvi.ImageIndex = 2 Then
                    For Each favobj As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
                        ' A favorite clashes when the destination already has one with the same
                        ' name, ignoring case.
                        If favobj.FavoriteName.ToUpper = lvi.Text.ToUpper AndAlso RDPProp.RDPConnectionProperties.ArePathArraysEqual(favobj.GetFavoriteFolderPathArray, destFolder.PathArray(Nothing)) Then
                            MessageBox.Show("The destination folder already contains a favorite with the same name as one attempting to be moved.", "Cannot move", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    Next
                End If
            Next

            ' Copies the selection into a list so the set of items being processed is fixed before
            ' any folder is moved.
            Dim selectedLVIs As List(Of ListViewItem) = New List(Of ListViewItem)
            For Each lvi As ListViewItem In Me.ListViewFavorites.SelectedItems
                selectedLVIs.Add(lvi)
            Next

            For Each lvi As ListViewItem In selectedLVIs
                If lvi.ImageIndex = 2 Then
                    Me.MoveFavorite(lvi, Me.TreeViewFavoritesFolders.SelectedNode, moveToNode)
                ElseIf lvi.ImageIndex = 0 OrElse lvi.ImageIndex = 1 Then
                    Me.MoveFolderTree(Me.TreeViewFavoritesFolders.SelectedNode.Nodes.Item(lvi.Text.ToUpper), moveToNode)
                End If
            Next

            ' Rebuilding from settings resets the view, so after a move the root folder is shown.
            Me.ReloadListView(Me.ReloadTreeView())
        Else
            ' The root cannot be moved, and with no selected node there is nothing to move.
            If Me.TreeViewFavoritesFolders.SelectedNode Is Nothing OrElse Me.TreeViewFavoritesFolders.SelectedNode Is Me.TreeViewFavoritesFolders.Nodes.Item(0) Then
                MessageBox.Show("No objects are currently selected to move.", "Cannot move", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Moving a folder into its current parent would change nothing.
            If Me.AreNodesEqual(Me.TreeViewFavoritesFolders.SelectedNode.Parent, moveToNode) Then
                MessageBox.Show("Source and desination folders are the same.", "Cannot move", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' With the source folder as the first argument, this is True when the destination is
            ' the source or lies below it.
            If Me.IsNodeChildOfNode(Me.TreeViewFavoritesFolders.SelectedNode, moveToNode) Then
                MessageBox.Show("A folder cannot be moved inside itself or its children.", "Cannot move", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' A sibling with the same name, ignoring case, in the destination blocks the move.
            For Each tnown As TreeNodeFolder In moveToNode.Nodes
                If CType(tnown, TreeNodeFolder).Text.ToUpper = Me.TreeViewFavoritesFolders.SelectedNode.Text.ToUpper Then
                    MessageBox.Show("Destination folder already contains a folder by the same name as the one being moved.", "Cannot move", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Next

            Me.MoveFolderTree(Me.TreeViewFavoritesFolders.SelectedNode, moveToNode)
            Me.ReloadListView(Me.ReloadTreeView())
        End If
    End Sub

    Private Sub ButtonMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMove.Click, MoveToolStripMenuItemFav.Click, MoveToolStripMenuItemFol.Click
        ' Lets the user pick a destination in a move dialog built from this tree. The title names
        ' the item when exactly one list item or a tree folder is being moved, and the chosen node
        ' goes to PerformMove.
        Dim movediag As New ManageFavorites_Move(Me.TreeViewFavoritesFolders)

        If _LastFocusOnListView Then
            If Me.ListViewFavorites.SelectedItems.Count = 1 Then
                movediag.Text = "Move """ & Me.ListViewFavorites.SelectedItems.Item(0).Text & """ to..."
            End If
        Else
            movediag.Text = "Move """ & Me.TreeViewFavoritesFolders.SelectedNode.Text & """ to..."
        End If

        If movediag.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub

        Dim moveToNode As TreeNodeFolder = CType(movediag.TreeViewFolders.SelectedNode, TreeNodeFolder)

        Me.PerformMove(moveToNode)
    End Sub

    ''' <summary>
    ''' Resolves the source and destination folders in the model from the node paths, using the root
    ''' folder when a lookup gives Nothing. Every favorite with the item's name on the source path
    ''' is pointed at the destination path. Only the path changes; the favorite objects stay in the
    ''' collection.
    ''' </summary>
    Private Sub MoveFavorite(ByVal lvi As ListViewItem, ByVal srcNode As TreeNode, ByVal destNode As TreeNode)
        Dim srcFolder As RDPFavorites.FavoritesFolder = RDPFavorites.FavoritesFolder.GetFolderNodeFromPathArray(Me.NodePathArray(srcNode), My.Settings.FavoritesFolders, 0)
        Dim destFolder As RDPFavorites.FavoritesFolder = RDPFavorites.FavoritesFolder.GetFolderNodeFromPathArray(Me.NodePathArray(destNode), My.Settings.FavoritesFolders, 0)

        If srcFolder Is Nothing Then srcFolder = My.Settings.FavoritesFolders
        If destFolder Is Nothing Then destFolder = My.Settings.FavoritesFolders

        For Each conprops As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
            If conprops.FavoriteName.ToUpper = lvi.Text.ToUpper Then
                If RDPProp.RDPConnectionProperties.ArePathArraysEqual(conprops.GetFavoriteFolderPathArray, srcFolder.PathArray(Nothing)) Then
                    conprops.SetFavoriteFolderPathArray(destFolder.PathArray(Nothing))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Moves a folder by copying its model subtree under the destination, which also re-points its
    ''' favorites, and then deleting the original node and model entry. The copy must come first
    ''' because DeleteFolder removes every favorite still on the old paths.
    ''' </summary>
    Private Sub MoveFolderTree(ByVal mvNode As TreeNode, ByVal destNode As TreeNode)
        Dim mvFolder As RDPFavorites.FavoritesFolder = RDPFavorites.FavoritesFolder.GetFolderNodeFromPathArray(Me.NodePathArray(mvNode), My.Settings.FavoritesFolders, 0)
        Dim destFolder As RDPFavorites.FavoritesFolder = RDPFavorites.FavoritesFolder.GetFolderNodeFromPathArray(Me.NodePathArray(destNode), My.Settings.FavoritesFolders, 0)

        If mvFolder Is Nothing Then Exit Sub 'Errors with target node
        If destFolder Is Nothing Then destFolder = My.Settings.FavoritesFolders 'Targeting root node

        Me.CopyFolderTree(mvFolder, destFolder)

        Me.DeleteFolder(mvNode)
    End Sub

    ''' <summary>
    ''' Adds a child named like mvFolder under destFolder, points the favorites directly inside
    ''' mvFolder at the new child's path, then recurses for each subfolder into that new child.
    ''' Example: moving Work holding A, with a child Lab holding B, under Archive gives Archive/Work
    ''' holding A and Archive/Work/Lab holding B.
    ''' </summary>
    Private Sub CopyFolderTree(ByVal mvFolder As RDPFavorites.FavoritesFolder, ByVal destFolder As RDPFavorites.FavoritesFolder)
        Dim newChildIndex As Integer

        If mvFolder Is Nothing OrElse destFolder Is Nothing Then Exit Sub

        newChildIndex = destFolder.AddChild(mvFolder.FolderName)

        If newChildIndex > -1 Then
            For Each favCon As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
                If RDPProp.RDPConnectionProperties.ArePathArraysEqual(favCon.GetFavoriteFolderPathArray, mvFolder.PathArray(Nothing)) Then
                    favCon.SetFavoriteFolderPathArray(destFolder.Child(newChildIndex).PathArray(Nothing))
                End If
            Next

            For Each subFolder As RDPFavorites.FavoritesFolder In mvFolder.Children
                Me.CopyFolderTree(subFolder, destFolder.Child(newChildIndex))
            Next
        End If
    End Sub

    ''' <summary>
    ''' True when child's path begins with parent's whole path, which includes child being parent
    ''' itself.
    ''' </summary>
    Private Function IsNodeChildOfNode(ByVal parent As System.Windows.Forms.TreeNode, ByVal child As System.Windows.Forms.TreeNode) As Boolean
        Dim pArray As String() = Me.NodePathArray(parent)
        Dim cArray As String() = Me.NodePathArray(child)
        If pArray Is Nothing Then
            Return True 'Everything is a child path of the absolute root
        ElseIf cArray Is Nothing Then
            Return False 'Nothing is only a child of the absolute root
        ElseIf cArray.Length < pArray.Length Then
            Return False
        Else
            ' Cuts the child path down to the parent's length and compares. Parent {"ROOT","Work"}
            ' with child {"ROOT","Work","Lab"} leaves {"ROOT","Work"} on both sides, so the result
            ' is True; child {"ROOT","Home"} gives False.
            ReDim Preserve cArray(pArray.Length - 1)
            Return RDPProp.RDPConnectionProperties.ArePathArraysEqual(pArray, cArray)
        End If
    End Function

    ''' <summary>
    ''' Two nodes are equal when their computed paths are equal. Two Nothing nodes count as equal,
    ''' and exactly one Nothing counts as unequal.
    ''' </summary>
    Private Function AreNodesEqual(ByVal parent As System.Windows.Forms.TreeNode, ByVal child As System.Windows.Forms.TreeNode) As Boolean
        Dim pArray As String() = Me.NodePathArray(parent)
        Dim cArray As String() = Me.NodePathArray(child)
        If pArray Is Nothing AndAlso cArray Is Nothing Then
            Return True
        ElseIf pArray Is Nothing AndAlso Not cArray Is Nothing Then
            Return False
        ElseIf Not pArray Is Nothing AndAlso cArray Is Nothing Then
            Return False
        Else
            Return RDPProp.RDPConnectionProperties.ArePathArraysEqual(pArray, cArray)
        End If
    End Function


    Private Sub ButtonExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExport.Click
        ' Passes the whole favorites collection and the password-saving setting to the export
        ' dialog; nothing here changes the favorites.
        Dim expformobj As New RDPFavorites.ExportFavorites(My.Settings.FavoritesCollection, My.Settings.SavePasswords)
        expformobj.ShowDialog()
    End Sub

    Private Sub ButtonImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        ' Runs the import dialog with two callbacks attached, creates any missing folders for the
        ' imported favorites, then adds each import and resolves name clashes per folder using the
        ' chosen overwrite mode. The Finally block detaches the handlers on every path, including
        ' a rethrown exception and the early Cancel exit.
        Dim importerobj As New RDPFavorites.ImportFavorites()
        Dim retroactivedelerror As Boolean = False
        Dim retroactiveDelList As ArrayList = New ArrayList

        AddHandler importerobj.SelectFavoriteFolder, AddressOf ImportHandlerDestinationFolder
        AddHandler importerobj.GetDefaultConnectionProperties, AddressOf ImportHandlerDefaultConnectionProperties
        Try
            If importerobj.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                'Pre-scan folder destinations and create on the fly if necessary
                For Each conprop As RDPProp.RDPConnectionProperties In importerobj.FavoritesToImport.FavoritesList
                    ' Each import's folder path is created in the model if it is missing. A
                    ' favorite whose path cannot be created is set aside and removed after the
                    ' loop, so the list being enumerated is not changed during it.
                    If Not Me.CreateImportFavoriteFolder(conprop.GetFavoriteFolderPathArray) Then
                        retroactiveDelList.Add(conprop)
                        retroactivedelerror = True
                    End If
                Next

                For Each conprop As RDPProp.RDPConnectionProperties In retroactiveDelList
                    importerobj.FavoritesToImport.FavoritesList.Remove(conprop)
                Next

                ' Saved and rebuilt so the newly created folders exist in the tree before
                ' favorites are added.
                My.Settings.Save()
                Me.ReloadListView(Me.ReloadTreeView())

                Dim overwritefav As Boolean
                For Each importcon As RDPProp.RDPConnectionProperties In importerobj.FavoritesToImport.FavoritesList
                    overwritefav = False
                    ' The same list is reused for each import to hold the one existing favorite it
                    ' will replace.
                    retroactiveDelList.Clear()

                    For Each curfavcon As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
                        ' A clash means the same name and the same encoded folder path, both
                        ' ignoring case. DoNotOverwrite keeps the existing favorite and skips the
                        ' import, Overwrite replaces it, and any other mode asks the user, where
                        ' Cancel ends the whole import at once.
                        If curfavcon.FavoriteName.ToUpper = importcon.FavoriteName.ToUpper AndAlso curfavcon.EncodedFavoriteFolderPath.ToUpper = importcon.EncodedFavoriteFolderPath.ToUpper Then
                            If importerobj.OverwriteMode = RDPFavorites.ImportFavorites.FavoriteOverwriteMode.DoNotOverwrite Then
                                overwritefav = True
                                Exit For
                            ElseIf importerobj.OverwriteMode = RDPFavorites.ImportFavorites.FavoriteOverwriteMode.Overwrite Then
                                retroactiveDelList.Add(curfavcon)
                                Exit For
                            Else
                                Dim existsRslt As System.Windows.Forms.DialogResult = System.Windows.Forms.MessageBox.Show("Would you like to replace favorite """ & curfavcon.FavoriteName & """ with the one being imported?", "Overwrite old favorite?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

                                If existsRslt = Windows.Forms.DialogResult.Yes Then
                                    retroactiveDelList.Add(curfavcon)
                                    Exit For
                                ElseIf existsRslt = Windows.Forms.DialogResult.No Then
                                    overwritefav = True
                                    Exit For
                                Else
                                    ' Returning here skips the final save, the reload and the
                                    ' error message; the Finally block still removes the handlers.
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next

                    For Each curfavcon As RDPProp.RDPConnectionProperties In retroactiveDelList
                        My.Settings.FavoritesCollection.Remove(curfavcon)
                    Next

                    If Not overwritefav Then
                        If My.Settings.SavePasswords = False Then
                            ' Without password saving, the imported favorite's password is blanked
                            ' before it is stored.
                            importcon.SetPassword("")
                        End If
                        My.Settings.FavoritesCollection.Add(importcon)
                    End If
                Next

                My.Settings.Save()
                Me.ReloadListView(Me.ReloadTreeView())

                If retroactivedelerror Then
                    ' Shown after everything else has been imported, for favorites dropped because
                    ' their folder could not be created.
                    MessageBox.Show("There was a problem importing one or more of the selected favorites, so this/these favorite(s) were excluded.  The import file may be corrupt.", "Import Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            Throw
        Finally
            RemoveHandler importerobj.SelectFavoriteFolder, AddressOf ImportHandlerDestinationFolder
            RemoveHandler importerobj.GetDefaultConnectionProperties, AddressOf ImportHandlerDefaultConnectionProperties
        End Try
    End Sub

    Private Sub ImportHandlerDestinationFolder(ByVal sender As Object, ByVal e As RDPFavorites.SelectFavoriteFolder_EventArgs)
        ' Answers the importer's request for a destination folder with the picked path, encoded as
        ' a string, or sets Cancel when the picker is cancelled.
        Dim folderdestobj As New ManageFavorites_Move()

        folderdestobj.Text = "Select destination folder..."
        folderdestobj.ButtonSelect.Text = "&Next"

        If folderdestobj.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            e.EncodedFavoriteFolderPath = RDPProp.RDPConnectionProperties.EncodePathArray(folderdestobj.GetPathArray())
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub ImportHandlerDefaultConnectionProperties(ByVal sender As Object, ByVal e As RDPFavorites.GetDefaultConnectionProperties_EventArgs)
        ' Gives the importer the current default connection settings.
        e.DefaultConnectionProperties = My.Settings.DefaultConnection
    End Sub

    Private Function CreateImportFavoriteFolder(ByVal folderPath As String()) As Boolean
        ' Accepts only paths whose first element is "ROOT", ignoring case, and creates the rest
        ' under the root folder starting at index 1. A Nothing or empty path returns False.
        If Not folderPath Is Nothing AndAlso folderPath.Length >= 1 AndAlso folderPath(0).ToUpper = "ROOT" Then
            Return Me.ScanCreateFavoriteFolderTree(folderPath, My.Settings.FavoritesFolders, 1)
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Walks the model along folderpath from index, following existing children by case-insensitive
    ''' name, and creates the first missing folder and every one after it. For {"ROOT","Work","Lab"}
    ''' with only Work present, it descends into Work, adds Lab and returns True. It returns False
    ''' if any AddChild gives -1 or anything throws.
    ''' </summary>
    Private Function ScanCreateFavoriteFolderTree(ByVal folderpath As String(), ByVal curfolder As RDPFavorites.FavoritesFolder, ByVal index As Integer) As Boolean
        Try
            If index < folderpath.Length Then
                For Each exfold As RDPFavorites.FavoritesFolder In curfolder.Children
                    If exfold.FolderName.ToUpper = folderpath(index).ToUpper Then
                        ' The first matching child is followed and its result returned, so
                        ' creation only starts where no existing child matches.
                        Return Me.ScanCreateFavoriteFolderTree(folderpath, exfold, index + 1)
                    End If
                Next

                Dim newid As Integer
                For i As Integer = index To folderpath.Length - 1
                    newid = curfolder.AddChild(folderpath(i))

                    If newid > -1 Then
                        curfolder = curfolder.Child(newid)
                    Else
                        Return False
                    End If
                Next
                Return True
            Else
                ' An index past the end means every element of the path already exists.
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub ButtonDuplicateFavorite_DuplicateFavoriteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDuplicateFavorite.Click, DuplicateFavoriteToolStripMenuItem.Click
        ' Works only in list mode with at least one item selected.
        If Not _LastFocusOnListView Then Exit Sub
        If Me.ListViewFavorites.SelectedItems.Count < 1 Then Exit Sub

        Dim selectedFavorites As New List(Of RDPProp.RDPConnectionProperties)

        For Each lvi As ListViewItem In Me.ListViewFavorites.SelectedItems
            If lvi.ImageIndex = 2 Then
                ' Every favorite in the current folder with the item's name, ignoring case, is
                ' collected for copying.
                For Each conprop As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
                    If conprop.FavoriteName.ToUpper = lvi.Text.ToUpper AndAlso FavoriteIsInNode(conprop, Me.TreeViewFavoritesFolders.SelectedNode) Then
                        selectedFavorites.Add(conprop)
                    End If
                Next
            ElseIf lvi.ImageIndex = 0 OrElse lvi.ImageIndex = 1 Then
                ' Any selected folder aborts the whole operation before anything is copied.
                MessageBox.Show("Cannot duplicate folders in this version", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Next

        'Ask destination folder
        Dim moveform As New ManageFavorites_Move()
        moveform.Text = "Select destination folder..."
        If moveform.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        'Make duplicates in new folder
        Dim newConProp As RDPProp.RDPConnectionProperties
        Dim isDup As Boolean
        Dim origName As String
        Dim mult As ULong

        For Each conprop As RDPProp.RDPConnectionProperties In selectedFavorites
            ' The copy constructor makes a separate favorite that then gets the destination path,
            ' so the original keeps its folder.
            newConProp = New RDPProp.RDPConnectionProperties(conprop)
            isDup = False
            origName = newConProp.FavoriteName
            mult = 1
            newConProp.SetFavoriteFolderPathArray(moveform.GetPathArray)

            ' Suffixes are always built from the original name, so they never pile up. "Srv"
            ' copied into a folder that already has "Srv" and "Srv.1" becomes "Srv.1" on the first
            ' pass, then "Srv.2", which is free. The search starts again from the top after each
            ' rename.
            Do
                isDup = False

                For Each exprop As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
                    If exprop.FavoriteName.ToUpper = newConProp.FavoriteName.ToUpper AndAlso exprop.EncodedFavoriteFolderPath.ToUpper = newConProp.EncodedFavoriteFolderPath.ToUpper Then
                        newConProp.FavoriteName = origName & "." & mult
                        mult += 1
                        isDup = True
                        Exit For
                    End If
                Next
            Loop While isDup
            ' Each copy is added before the next one is named, so later copies also avoid names
            ' taken by earlier ones.
            My.Settings.FavoritesCollection.Add(newConProp)
        Next

        'Refresh listing
        My.Settings.Save()
        ' The list is reloaded for the current folder, so the copies show only when the
        ' destination is that folder.
        Me.ReloadListView(Me.TreeViewFavoritesFolders.SelectedNode)
    End Sub
End Class
