Public Class ManageFavorites_Move

#Region "Properties"

#End Region

#Region "Init"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Shows the folder tree held in My.Settings.FavoritesFolders under a single "Favorites"
        ' root, with the root selected.
        Call ReloadTreeView()

    End Sub

    Public Sub New(ByVal newTree As TreeView)
        ' Runs the settings-based constructor first, then replaces that tree with a copy of
        ' newTree's first node and its subtree; newTree must hold at least one node.
        Me.New()

        Me.TreeViewFolders.Nodes.Clear()
        Me.TreeViewFolders.Nodes(Me.TreeViewFolders.Nodes.Add(CType(newTree.Nodes(0).Clone(), TreeNode))).Expand()

    End Sub

#End Region

#Region "Accessors"

    ''' <summary>
    ''' Returns the selected folder's path from the top down. The root node's own text is never
    ''' used; element 0 is always the first default root path entry. Example: selecting Work under
    ''' Clients gives {root entry, "Clients", "Work"}. With no selection, or the root selected, only
    ''' the root entry comes back.
    ''' </summary>
    Public Function GetPathArray() As String()

        ' We need to back up from the selected node getting the names to
        ' keep our tree structure.  

        Dim sal As New ArrayList()

        Dim curNode As TreeNode
        Dim rpath(0) As String

        curNode = TreeViewFolders.SelectedNode

        While (Not curNode Is Nothing AndAlso Not curNode.Parent Is Nothing)
            sal.Insert(0, curNode.Text)
            curNode = curNode.Parent
        End While

        sal.Insert(0, RDPProp.RDPConnectionProperties.GetDefaultRootPath()(0))

        ReDim rpath(sal.Count - 1)

        For i As Integer = 0 To sal.Count - 1
            Try
                rpath(i) = CType(sal(i), String)
            Catch
                ' keep going
            End Try
        Next i

        Return rpath

    End Function

#End Region

#Region "Event Handlers"

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub ButtonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelect.Click
        If (TreeViewFolders.SelectedNode Is Nothing) Then
            ' no node is Currently Selected
            MessageBox.Show("No folder is currently selected.  Please select a folder or click cancel.", _
                "No folder selected", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' a valid folder is currently selected
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If
    End Sub

#End Region

#Region "Supporting Functions"

    ''' <summary>
    ''' Callers read the chosen folder after ShowDialog returns. Mono destroys the dialog's handles
    ''' at that point, and a TreeView without a handle reports no selected node, so the selection is
    ''' handed back to the tree once its handle is gone.
    ''' </summary>
    Protected Overrides Sub DestroyHandle()
        Dim chosen As TreeNode = TreeViewFolders.SelectedNode
        MyBase.DestroyHandle()
        TreeViewFolders.SelectedNode = chosen
    End Sub

    Private Sub ReloadTreeView()

        Dim RootFolder As TreeNodeFolder

        TreeViewFolders.Nodes.Clear()
        RootFolder = New TreeNodeFolder("Favorites")
        ' Nodes are keyed by their upper-cased text, so the root's key is "FAVORITES".
        RootFolder.Name = RootFolder.Text.ToUpper
        TreeViewFolders.Nodes.Add(RootFolder)

        If (Not My.Settings.FavoritesFolders Is Nothing) Then
            Call PopulateNextTreeNode(RootFolder, My.Settings.FavoritesFolders)
        End If
        RootFolder.Expand()
        ' Pre-selecting the root lets Select succeed without the user picking a folder.
        TreeViewFolders.SelectedNode = RootFolder

    End Sub

    ''' <summary>
    ''' Unfortunately, the favorites folders collection represents an
    ''' n-ary tree not the "Treeview tree".  This function converts
    ''' the rooted n-ary tree into the Treeview tree.  Both structures
    ''' are necessary in the implementation.
    ''' We call the function recursively to build the tree.
    ''' </summary>
    ''' <param name="curNode">RDtabs Favorites folder/File tree representation</param>
    ''' <param name="curFolder">NAry Favorites folders collection representations</param>
    ''' <remarks>Unfortunately, the favorites folders collection represents an
    ''' n-ary tree not the treeview tree.  This function converts the rooted
    ''' n-ary tree into the treeview tree.  Both structures are necessary in
    ''' the implementation.
    '''  
    ''' We call the function recursively to build the tree.
    ''' </remarks>
    Private Sub PopulateNextTreeNode(ByVal curNode As TreeNodeFolder, _
                                     ByVal curFolder As RDPFavorites.FavoritesFolder)
        Dim newTreeNode As TreeNodeFolder
        Dim sibFolder As RDPFavorites.FavoritesFolder

        ' A folder with no children leaves curNode's existing child nodes as they are.
        If (Not curFolder Is Nothing AndAlso curFolder.ChildrenCount > 0) Then
            curNode.Nodes.Clear()

            For Each sibFolder In curFolder.Children
                ' add the folder as a node in the tree
                newTreeNode = New TreeNodeFolder(sibFolder.FolderName, sibFolder)
                newTreeNode.Name = newTreeNode.Text.ToUpper
                curNode.Nodes.Add(newTreeNode)

                ' add the children of this node
                Call PopulateNextTreeNode(newTreeNode, sibFolder)
            Next sibFolder


        End If
    End Sub

#End Region

End Class
