<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManageFavorites
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManageFavorites))
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.TreeViewFavoritesFolders = New System.Windows.Forms.TreeView()
        Me.ContextMenuStripFolders = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewFolderToolStripMenuItemFol = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewFavoriteToolStripMenuItemFol = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.BatchEditFavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToolStripMenuItemFol = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteFolderToolStripMenuItemFol = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageListTreeView = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ListViewFavorites = New System.Windows.Forms.ListView()
        Me.Main = New System.Windows.Forms.ColumnHeader()
        Me.ContextMenuStripFavorites = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewFolderToolStripMenuItemFav = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewFavoriteToolStripMenuItemFav = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditFavoriteToolStripMenuItemFav = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateFavoriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenameFolderToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveToolStripMenuItemFav = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteSelectedItemsToolStripMenuItemFav = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonEditFavorite = New System.Windows.Forms.Button()
        Me.ButtonMove = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonNewFolder = New System.Windows.Forms.Button()
        Me.ButtonNewFavorite = New System.Windows.Forms.Button()
        Me.SplitContainerFolderViews = New System.Windows.Forms.SplitContainer()
        Me.ButtonExport = New System.Windows.Forms.Button()
        Me.ButtonImport = New System.Windows.Forms.Button()
        Me.ButtonRename = New System.Windows.Forms.Button()
        Me.ButtonDuplicateFavorite = New System.Windows.Forms.Button()
        Me.TimerSetFocusAfterLoad = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStripFolders.SuspendLayout()
        Me.ContextMenuStripFavorites.SuspendLayout()
        Me.SplitContainerFolderViews.Panel1.SuspendLayout()
        Me.SplitContainerFolderViews.Panel2.SuspendLayout()
        Me.SplitContainerFolderViews.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(444, 334)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(6, 0, 0, 8)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(142, 23)
        Me.ButtonClose.TabIndex = 10
        Me.ButtonClose.Text = "&Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'TreeViewFavoritesFolders
        '
        Me.TreeViewFavoritesFolders.AllowDrop = True
        Me.TreeViewFavoritesFolders.ContextMenuStrip = Me.ContextMenuStripFolders
        Me.TreeViewFavoritesFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewFavoritesFolders.HideSelection = False
        Me.TreeViewFavoritesFolders.HotTracking = True
        Me.TreeViewFavoritesFolders.ImageIndex = 0
        Me.TreeViewFavoritesFolders.ImageList = Me.ImageListTreeView
        Me.TreeViewFavoritesFolders.Location = New System.Drawing.Point(0, 13)
        Me.TreeViewFavoritesFolders.Margin = New System.Windows.Forms.Padding(0)
        Me.TreeViewFavoritesFolders.Name = "TreeViewFavoritesFolders"
        Me.TreeViewFavoritesFolders.SelectedImageIndex = 1
        Me.TreeViewFavoritesFolders.Size = New System.Drawing.Size(205, 335)
        Me.TreeViewFavoritesFolders.TabIndex = 1
        '
        'ContextMenuStripFolders
        '
        Me.ContextMenuStripFolders.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewFolderToolStripMenuItemFol, Me.NewFavoriteToolStripMenuItemFol, Me.ToolStripSeparator2, Me.BatchEditFavoritesToolStripMenuItem, Me.RenameFolderToolStripMenuItem, Me.MoveToolStripMenuItemFol, Me.DeleteFolderToolStripMenuItemFol})
        Me.ContextMenuStripFolders.Name = "ContextMenuStripFolders"
        Me.ContextMenuStripFolders.Size = New System.Drawing.Size(176, 142)
        '
        'NewFolderToolStripMenuItemFol
        '
        Me.NewFolderToolStripMenuItemFol.Image = My.Resources.Resources.shell32_dll_Ico1365_ico_Ico1
        Me.NewFolderToolStripMenuItemFol.Name = "NewFolderToolStripMenuItemFol"
        Me.NewFolderToolStripMenuItemFol.Size = New System.Drawing.Size(175, 22)
        Me.NewFolderToolStripMenuItemFol.Text = "&New Folder"
        '
        'NewFavoriteToolStripMenuItemFol
        '
        Me.NewFavoriteToolStripMenuItemFol.Image = My.Resources.Resources.shell32_dll_Ico41_ico_Ico1
        Me.NewFavoriteToolStripMenuItemFol.Name = "NewFavoriteToolStripMenuItemFol"
        Me.NewFavoriteToolStripMenuItemFol.Size = New System.Drawing.Size(175, 22)
        Me.NewFavoriteToolStripMenuItemFol.Text = "N&ew Favorite"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(172, 6)
        '
        'BatchEditFavoritesToolStripMenuItem
        '
        Me.BatchEditFavoritesToolStripMenuItem.Image = My.Resources.Resources.favorite1
        Me.BatchEditFavoritesToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.BatchEditFavoritesToolStripMenuItem.Name = "BatchEditFavoritesToolStripMenuItem"
        Me.BatchEditFavoritesToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.BatchEditFavoritesToolStripMenuItem.Text = "Batch &Edit Favorites"
        '
        'RenameFolderToolStripMenuItem
        '
        Me.RenameFolderToolStripMenuItem.Image = My.Resources.Resources.Folder_Rename
        Me.RenameFolderToolStripMenuItem.Name = "RenameFolderToolStripMenuItem"
        Me.RenameFolderToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.RenameFolderToolStripMenuItem.Text = "&Rename Folder"
        '
        'MoveToolStripMenuItemFol
        '
        Me.MoveToolStripMenuItemFol.Image = My.Resources.Resources.shell32_dll_Ico1015_ico_Ico1
        Me.MoveToolStripMenuItemFol.Name = "MoveToolStripMenuItemFol"
        Me.MoveToolStripMenuItemFol.Size = New System.Drawing.Size(175, 22)
        Me.MoveToolStripMenuItemFol.Text = "&Move"
        '
        'DeleteFolderToolStripMenuItemFol
        '
        Me.DeleteFolderToolStripMenuItemFol.Image = My.Resources.Resources.shell32_dll_Ico893_ico_Ico1
        Me.DeleteFolderToolStripMenuItemFol.Name = "DeleteFolderToolStripMenuItemFol"
        Me.DeleteFolderToolStripMenuItemFol.Size = New System.Drawing.Size(175, 22)
        Me.DeleteFolderToolStripMenuItemFol.Text = "&Delete"
        '
        'ImageListTreeView
        '
        Me.ImageListTreeView.ImageStream = CType(resources.GetObject("ImageListTreeView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListTreeView.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListTreeView.Images.SetKeyName(0, "shell32_dll_Ico103_ico_Ico1.ico")
        Me.ImageListTreeView.Images.SetKeyName(1, "shell32_dll_Ico8_ico_Ico1.ico")
        Me.ImageListTreeView.Images.SetKeyName(2, "favorite.bmp")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Folder Tree:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Selected Folder Contents:"
        '
        'ListViewFavorites
        '
        Me.ListViewFavorites.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.ListViewFavorites.AllowDrop = True
        Me.ListViewFavorites.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Main})
        Me.ListViewFavorites.ContextMenuStrip = Me.ContextMenuStripFavorites
        Me.ListViewFavorites.Cursor = System.Windows.Forms.Cursors.Default
        Me.ListViewFavorites.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewFavorites.FullRowSelect = True
        Me.ListViewFavorites.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.ListViewFavorites.HideSelection = False
        Me.ListViewFavorites.Location = New System.Drawing.Point(0, 13)
        Me.ListViewFavorites.Name = "ListViewFavorites"
        Me.ListViewFavorites.Size = New System.Drawing.Size(221, 335)
        Me.ListViewFavorites.SmallImageList = Me.ImageListTreeView
        Me.ListViewFavorites.TabIndex = 1
        Me.ListViewFavorites.UseCompatibleStateImageBehavior = False
        Me.ListViewFavorites.View = System.Windows.Forms.View.Details
        '
        'Main
        '
        Me.Main.Width = 186
        '
        'ContextMenuStripFavorites
        '
        Me.ContextMenuStripFavorites.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewFolderToolStripMenuItemFav, Me.NewFavoriteToolStripMenuItemFav, Me.ToolStripSeparator1, Me.EditFavoriteToolStripMenuItemFav, Me.DuplicateFavoriteToolStripMenuItem, Me.RenameFolderToolStripMenuItem1, Me.MoveToolStripMenuItemFav, Me.DeleteSelectedItemsToolStripMenuItemFav})
        Me.ContextMenuStripFavorites.Name = "ContextMenuStripFavorites"
        Me.ContextMenuStripFavorites.Size = New System.Drawing.Size(168, 164)
        '
        'NewFolderToolStripMenuItemFav
        '
        Me.NewFolderToolStripMenuItemFav.Image = My.Resources.Resources.shell32_dll_Ico1365_ico_Ico1
        Me.NewFolderToolStripMenuItemFav.Name = "NewFolderToolStripMenuItemFav"
        Me.NewFolderToolStripMenuItemFav.Size = New System.Drawing.Size(167, 22)
        Me.NewFolderToolStripMenuItemFav.Text = "&New Folder"
        '
        'NewFavoriteToolStripMenuItemFav
        '
        Me.NewFavoriteToolStripMenuItemFav.Image = My.Resources.Resources.shell32_dll_Ico41_ico_Ico1
        Me.NewFavoriteToolStripMenuItemFav.Name = "NewFavoriteToolStripMenuItemFav"
        Me.NewFavoriteToolStripMenuItemFav.Size = New System.Drawing.Size(167, 22)
        Me.NewFavoriteToolStripMenuItemFav.Text = "N&ew Favorite"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(164, 6)
        '
        'EditFavoriteToolStripMenuItemFav
        '
        Me.EditFavoriteToolStripMenuItemFav.Enabled = False
        Me.EditFavoriteToolStripMenuItemFav.Image = My.Resources.Resources.favorite1
        Me.EditFavoriteToolStripMenuItemFav.ImageTransparentColor = System.Drawing.SystemColors.Window
        Me.EditFavoriteToolStripMenuItemFav.Name = "EditFavoriteToolStripMenuItemFav"
        Me.EditFavoriteToolStripMenuItemFav.Size = New System.Drawing.Size(167, 22)
        Me.EditFavoriteToolStripMenuItemFav.Text = "&Edit Favorite"
        '
        'DuplicateFavoriteToolStripMenuItem
        '
        Me.DuplicateFavoriteToolStripMenuItem.Enabled = False
        Me.DuplicateFavoriteToolStripMenuItem.Image = My.Resources.Resources.favorite1_cp1
        Me.DuplicateFavoriteToolStripMenuItem.Name = "DuplicateFavoriteToolStripMenuItem"
        Me.DuplicateFavoriteToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.DuplicateFavoriteToolStripMenuItem.Text = "D&uplicate Favorite"
        '
        'RenameFolderToolStripMenuItem1
        '
        Me.RenameFolderToolStripMenuItem1.Enabled = False
        Me.RenameFolderToolStripMenuItem1.Image = My.Resources.Resources.Folder_Rename
        Me.RenameFolderToolStripMenuItem1.Name = "RenameFolderToolStripMenuItem1"
        Me.RenameFolderToolStripMenuItem1.Size = New System.Drawing.Size(167, 22)
        Me.RenameFolderToolStripMenuItem1.Text = "&Rename Folder"
        '
        'MoveToolStripMenuItemFav
        '
        Me.MoveToolStripMenuItemFav.Enabled = False
        Me.MoveToolStripMenuItemFav.Image = My.Resources.Resources.shell32_dll_Ico1015_ico_Ico1
        Me.MoveToolStripMenuItemFav.Name = "MoveToolStripMenuItemFav"
        Me.MoveToolStripMenuItemFav.Size = New System.Drawing.Size(167, 22)
        Me.MoveToolStripMenuItemFav.Text = "&Move"
        '
        'DeleteSelectedItemsToolStripMenuItemFav
        '
        Me.DeleteSelectedItemsToolStripMenuItemFav.Enabled = False
        Me.DeleteSelectedItemsToolStripMenuItemFav.Image = My.Resources.Resources.shell32_dll_Ico893_ico_Ico1
        Me.DeleteSelectedItemsToolStripMenuItemFav.Name = "DeleteSelectedItemsToolStripMenuItemFav"
        Me.DeleteSelectedItemsToolStripMenuItemFav.Size = New System.Drawing.Size(167, 22)
        Me.DeleteSelectedItemsToolStripMenuItemFav.Text = "&Delete"
        '
        'ButtonEditFavorite
        '
        Me.ButtonEditFavorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditFavorite.Enabled = False
        Me.ButtonEditFavorite.Image = My.Resources.Resources.favorite1
        Me.ButtonEditFavorite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonEditFavorite.Location = New System.Drawing.Point(444, 100)
        Me.ButtonEditFavorite.Margin = New System.Windows.Forms.Padding(6, 0, 0, 3)
        Me.ButtonEditFavorite.Name = "ButtonEditFavorite"
        Me.ButtonEditFavorite.Size = New System.Drawing.Size(142, 23)
        Me.ButtonEditFavorite.TabIndex = 3
        Me.ButtonEditFavorite.Text = "&Edit Favorite"
        Me.ButtonEditFavorite.UseVisualStyleBackColor = True
        '
        'ButtonMove
        '
        Me.ButtonMove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonMove.Enabled = False
        Me.ButtonMove.Image = My.Resources.Resources.shell32_dll_Ico1015_ico_Ico1
        Me.ButtonMove.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonMove.Location = New System.Drawing.Point(444, 178)
        Me.ButtonMove.Margin = New System.Windows.Forms.Padding(6, 0, 0, 3)
        Me.ButtonMove.Name = "ButtonMove"
        Me.ButtonMove.Size = New System.Drawing.Size(142, 23)
        Me.ButtonMove.TabIndex = 6
        Me.ButtonMove.Text = "&Move"
        Me.ButtonMove.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDelete.Enabled = False
        Me.ButtonDelete.Image = My.Resources.Resources.shell32_dll_Ico893_ico_Ico1
        Me.ButtonDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDelete.Location = New System.Drawing.Point(444, 204)
        Me.ButtonDelete.Margin = New System.Windows.Forms.Padding(6, 0, 0, 3)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(142, 23)
        Me.ButtonDelete.TabIndex = 7
        Me.ButtonDelete.Text = "&Delete"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonNewFolder
        '
        Me.ButtonNewFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonNewFolder.Image = My.Resources.Resources.shell32_dll_Ico1365_ico_Ico1
        Me.ButtonNewFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonNewFolder.Location = New System.Drawing.Point(444, 22)
        Me.ButtonNewFolder.Margin = New System.Windows.Forms.Padding(6, 0, 0, 3)
        Me.ButtonNewFolder.Name = "ButtonNewFolder"
        Me.ButtonNewFolder.Size = New System.Drawing.Size(142, 23)
        Me.ButtonNewFolder.TabIndex = 1
        Me.ButtonNewFolder.Text = "&New Folder"
        Me.ButtonNewFolder.UseVisualStyleBackColor = True
        '
        'ButtonNewFavorite
        '
        Me.ButtonNewFavorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonNewFavorite.Image = My.Resources.Resources.shell32_dll_Ico41_ico_Ico1
        Me.ButtonNewFavorite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonNewFavorite.Location = New System.Drawing.Point(444, 48)
        Me.ButtonNewFavorite.Margin = New System.Windows.Forms.Padding(6, 0, 0, 3)
        Me.ButtonNewFavorite.Name = "ButtonNewFavorite"
        Me.ButtonNewFavorite.Size = New System.Drawing.Size(142, 23)
        Me.ButtonNewFavorite.TabIndex = 2
        Me.ButtonNewFavorite.Text = "Ne&w Favorite"
        Me.ButtonNewFavorite.UseVisualStyleBackColor = True
        '
        'SplitContainerFolderViews
        '
        Me.SplitContainerFolderViews.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainerFolderViews.Location = New System.Drawing.Point(9, 9)
        Me.SplitContainerFolderViews.Margin = New System.Windows.Forms.Padding(0)
        Me.SplitContainerFolderViews.Name = "SplitContainerFolderViews"
        '
        'SplitContainerFolderViews.Panel1
        '
        Me.SplitContainerFolderViews.Panel1.Controls.Add(Me.TreeViewFavoritesFolders)
        Me.SplitContainerFolderViews.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainerFolderViews.Panel1MinSize = 50
        '
        'SplitContainerFolderViews.Panel2
        '
        Me.SplitContainerFolderViews.Panel2.Controls.Add(Me.ListViewFavorites)
        Me.SplitContainerFolderViews.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainerFolderViews.Panel2MinSize = 50
        Me.SplitContainerFolderViews.Size = New System.Drawing.Size(429, 348)
        Me.SplitContainerFolderViews.SplitterDistance = 205
        Me.SplitContainerFolderViews.SplitterWidth = 3
        Me.SplitContainerFolderViews.TabIndex = 0
        '
        'ButtonExport
        '
        Me.ButtonExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonExport.Location = New System.Drawing.Point(444, 256)
        Me.ButtonExport.Margin = New System.Windows.Forms.Padding(6, 0, 0, 3)
        Me.ButtonExport.Name = "ButtonExport"
        Me.ButtonExport.Size = New System.Drawing.Size(142, 23)
        Me.ButtonExport.TabIndex = 8
        Me.ButtonExport.Text = "E&xport All..."
        Me.ButtonExport.UseVisualStyleBackColor = True
        '
        'ButtonImport
        '
        Me.ButtonImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonImport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonImport.Location = New System.Drawing.Point(444, 282)
        Me.ButtonImport.Margin = New System.Windows.Forms.Padding(6, 0, 0, 3)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(142, 23)
        Me.ButtonImport.TabIndex = 9
        Me.ButtonImport.Text = "&Import..."
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'ButtonRename
        '
        Me.ButtonRename.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonRename.Enabled = False
        Me.ButtonRename.Image = My.Resources.Resources.Folder_Rename
        Me.ButtonRename.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonRename.Location = New System.Drawing.Point(444, 152)
        Me.ButtonRename.Margin = New System.Windows.Forms.Padding(6, 0, 0, 3)
        Me.ButtonRename.Name = "ButtonRename"
        Me.ButtonRename.Size = New System.Drawing.Size(142, 23)
        Me.ButtonRename.TabIndex = 5
        Me.ButtonRename.Text = "&Rename Folder"
        Me.ButtonRename.UseVisualStyleBackColor = True
        '
        'ButtonDuplicateFavorite
        '
        Me.ButtonDuplicateFavorite.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonDuplicateFavorite.Enabled = False
        Me.ButtonDuplicateFavorite.Image = My.Resources.Resources.favorite1_cp1
        Me.ButtonDuplicateFavorite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonDuplicateFavorite.Location = New System.Drawing.Point(444, 126)
        Me.ButtonDuplicateFavorite.Margin = New System.Windows.Forms.Padding(6, 0, 0, 3)
        Me.ButtonDuplicateFavorite.Name = "ButtonDuplicateFavorite"
        Me.ButtonDuplicateFavorite.Size = New System.Drawing.Size(142, 23)
        Me.ButtonDuplicateFavorite.TabIndex = 4
        Me.ButtonDuplicateFavorite.Text = "D&uplicate Favorite"
        Me.ButtonDuplicateFavorite.UseVisualStyleBackColor = True
        '
        'TimerSetFocusAfterLoad
        '
        Me.TimerSetFocusAfterLoad.Interval = 1
        '
        'ManageFavorites
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(592, 367)
        Me.Controls.Add(Me.SplitContainerFolderViews)
        Me.Controls.Add(Me.ButtonNewFolder)
        Me.Controls.Add(Me.ButtonEditFavorite)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ButtonDuplicateFavorite)
        Me.Controls.Add(Me.ButtonNewFavorite)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.ButtonExport)
        Me.Controls.Add(Me.ButtonRename)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.ButtonMove)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(540, 394)
        Me.Name = "ManageFavorites"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.[Show]
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Manage Favorites"
        Me.ContextMenuStripFolders.ResumeLayout(False)
        Me.ContextMenuStripFavorites.ResumeLayout(False)
        Me.SplitContainerFolderViews.Panel1.ResumeLayout(False)
        Me.SplitContainerFolderViews.Panel1.PerformLayout()
        Me.SplitContainerFolderViews.Panel2.ResumeLayout(False)
        Me.SplitContainerFolderViews.Panel2.PerformLayout()
        Me.SplitContainerFolderViews.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonNewFavorite As System.Windows.Forms.Button
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonEditFavorite As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents TreeViewFavoritesFolders As System.Windows.Forms.TreeView
    Friend WithEvents ImageListTreeView As System.Windows.Forms.ImageList
    Friend WithEvents ButtonNewFolder As System.Windows.Forms.Button
    Friend WithEvents ButtonMove As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ListViewFavorites As System.Windows.Forms.ListView
    Friend WithEvents Main As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainerFolderViews As System.Windows.Forms.SplitContainer
    Friend WithEvents ContextMenuStripFolders As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NewFolderToolStripMenuItemFol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteFolderToolStripMenuItemFol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripFavorites As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NewFolderToolStripMenuItemFav As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewFavoriteToolStripMenuItemFav As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveToolStripMenuItemFav As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteSelectedItemsToolStripMenuItemFav As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveToolStripMenuItemFol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditFavoriteToolStripMenuItemFav As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewFavoriteToolStripMenuItemFol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonExport As System.Windows.Forms.Button
    Friend WithEvents ButtonImport As System.Windows.Forms.Button
    Friend WithEvents BatchEditFavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonRename As System.Windows.Forms.Button
    Friend WithEvents RenameFolderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RenameFolderToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonDuplicateFavorite As System.Windows.Forms.Button
    Friend WithEvents TimerSetFocusAfterLoad As System.Windows.Forms.Timer
    Friend WithEvents DuplicateFavoriteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
