Imports System.Configuration
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports RDKeysCollection
Imports RDPProp

''' <summary>
''' Exercises the favorites model, the import and export dialogs, the favorite menu item and the
''' default of the shortcut-key setting, driving the real forms on the test thread. The folder tests
''' build a FavoritesFolder tree and re-point each favorite's folder path the way the management
''' code does, with CopyFolderTree doing the copy step of a rename. The dialog tests go through
''' RunDialog, which shows a form modally, fills its file box, clicks a button and collects the
''' titles of any message boxes, so an empty message list means no box appeared. ExportThenImport
''' chains both dialogs through one temp file.
''' </summary>
Public Class FavoritesTests

    Private Shared Function Favorite(ByVal name As String, ByVal server As String, ByVal path As String) As RDPConnectionProperties
        Dim fav As New RDPConnectionProperties
        fav.FavoriteName = name
        fav.ServerName = server
        fav.EncodedFavoriteFolderPath = path
        Return fav
    End Function

    Private Shared Function TempFile(ByVal extension As String, ByVal text As String) As String
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & extension)
        System.IO.File.WriteAllText(file, text)
        Return file
    End Function

    ''' <summary>
    ''' Shows the dialog, types fileName into it, lets setUp pick options and presses the button buttonName, as
    ''' a user would. Message boxes opened meanwhile are closed and their titles added to messages.
    ''' </summary>
    Private Shared Function RunDialog(ByVal dialog As Form, ByVal fileName As String, ByVal buttonName As String, ByVal messages As List(Of String), Optional ByVal setUp As Action(Of Form) = Nothing) As DialogResult
        ' A Windows Forms timer ticks on this thread inside the modal loops of ShowDialog and
        ' MessageBox, so it can close boxes the dialog opens; OpenForms is copied with ToList
        ' because closing a form changes it.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f IsNot dialog Then
                                            messages.Add(f.Text)
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        ' PerformClick runs the button's handler synchronously, and any message box that handler
        ' shows is closed by the timer before the click returns. Find(...)(0) fails if no control
        ' has the given name.
        AddHandler dialog.Shown, Sub()
                                     closer.Start()
                                     dialog.Controls.Find("TextBoxFileName", True)(0).Text = fileName
                                     If setUp IsNot Nothing Then setUp(dialog)
                                     CType(dialog.Controls.Find(buttonName, True)(0), Button).PerformClick()
                                     ' A button that leaves the dialog open, as a cancelled folder
                                     ' choice does, would leave ShowDialog waiting; closing the
                                     ' dialog here ends the modal loop, and ShowDialog then
                                     ' returns Cancel.
                                     If dialog.Visible Then dialog.Close()
                                 End Sub
        Try
            Return dialog.ShowDialog()
        Finally
            closer.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' ManageFavorites.CopyFolderTree: recreates a folder under dest and moves its favorites along.
    ''' </summary>
    Private Shared Sub CopyFolderTree(ByVal favs As Favorites, ByVal folder As FavoritesFolder, ByVal dest As FavoritesFolder)
        ' AddChild returns the new child's index, which Child turns into the folder. Only
        ' favorites whose path equals this exact folder are re-pointed; deeper ones move when the
        ' recursion reaches their own folder, e.g. ROOT\Servers\Lab favorites move when Lab itself
        ' is copied.
        Dim copy As FavoritesFolder = dest.Child(dest.AddChild(folder.FolderName))
        For Each fav As RDPConnectionProperties In favs.FavoritesList
            If RDPConnectionProperties.ArePathArraysEqual(fav.GetFavoriteFolderPathArray, folder.PathArray(Nothing)) Then fav.SetFavoriteFolderPathArray(copy.PathArray(Nothing))
        Next
        For Each child As FavoritesFolder In folder.Children
            CopyFolderTree(favs, child, copy)
        Next
    End Sub

    <Fact>
    Public Sub FoldersAndFavoritesFollowNewFolderMoveRenameAndDeleteAsManageFavoritesDoesThem()
        Dim root As New FavoritesFolder(RDPConnectionProperties.GetDefaultRootPath()(0))
        Dim favs As New Favorites
        ' New folders, and a favorite added to one of them.
        Dim servers As FavoritesFolder = root.Child(root.AddChild("Servers"))
        Dim lab As FavoritesFolder = servers.Child(servers.AddChild("Lab"))
        Dim web As RDPConnectionProperties = Favorite("web", "web01", "")
        web.SetFavoriteFolderPathArray(servers.PathArray(Nothing))
        favs.Add(web)
        favs.Add(Favorite("Alpha", "alpha01", "ROOT"))
        Assert.Equal("ROOT\Servers", web.EncodedFavoriteFolderPath)
        ' The sorted list orders by name, so Alpha comes before web although it was added later,
        ' and it holds the same objects as FavoritesList.
        Assert.Equal(New String() {"Alpha", "web"}, favs.SortedFavoritesList.Select(Function(f) f.FavoriteName).ToArray())
        Assert.Same(web, favs.SortedFavoritesList(1))

        ' Move: the folders are looked up from the tree's node paths, ignoring case.
        Dim src As FavoritesFolder = FavoritesFolder.GetFolderNodeFromPathArray(New String() {"ROOT", "SERVERS"}, root, 0)
        Dim dest As FavoritesFolder = FavoritesFolder.GetFolderNodeFromPathArray(New String() {"ROOT", "Servers", "lab"}, root, 0)
        Assert.Same(lab, dest)
        ' Lab sits under Servers, not directly under ROOT, so a path that skips a level finds no
        ' folder.
        Assert.Null(FavoritesFolder.GetFolderNodeFromPathArray(New String() {"ROOT", "Lab"}, root, 0))
        For Each fav As RDPConnectionProperties In favs.FavoritesList
            If RDPConnectionProperties.ArePathArraysEqual(fav.GetFavoriteFolderPathArray, src.PathArray(Nothing)) Then fav.SetFavoriteFolderPathArray(dest.PathArray(Nothing))
        Next
        Assert.Equal("ROOT\Servers\Lab", web.EncodedFavoriteFolderPath)

        ' Rename Servers to Hosts: a new sibling takes over the subfolders, then the old folder goes.
        Dim hosts As FavoritesFolder = root.Child(root.AddChild("Hosts"))
        ' Only Lab is copied because web, the one favorite, now sits in Lab: its path goes from
        ' ROOT\Servers\Lab to ROOT\Hosts\Lab before Servers is dropped.
        CopyFolderTree(favs, lab, hosts)
        root.RemoveChild(root.ChildIndexOf(servers))
        Assert.Equal("ROOT\Hosts\Lab", web.EncodedFavoriteFolderPath)
        Assert.Equal(New String() {"Hosts"}, root.Children.Select(Function(f) f.FolderName).ToArray())

        ' Delete the favorite, then its folder; a folder that is not a child is not removed.
        favs.Remove(web)
        ' lab is the old folder under the removed Servers, not the copy under Hosts, so nothing is
        ' removed and the count stays 1; the next call removes the copy through Child(0).
        hosts.RemoveChild(hosts.ChildIndexOf(lab))
        Assert.Equal(1, hosts.ChildrenCount)
        hosts.RemoveChild(hosts.ChildIndexOf(hosts.Child(0)))
        Assert.Equal(0, hosts.ChildrenCount)
        Assert.Equal(New String() {"Alpha"}, favs.FavoritesList.Select(Function(f) f.FavoriteName).ToArray())
    End Sub

    <Fact>
    Public Sub AddChildRefusesRepeatedEmptyAndSeparatorNames()
        Dim root As New FavoritesFolder("ROOT")
        ' The asserts expect names to clash when equal after trimming and ignoring case, so "
        ' SERVERS" is refused next to "Servers "; blank names and names holding the backslash path
        ' separator also get -1, a refused name takes no index, and the accepted name is kept as
        ' typed.
        Assert.Equal(0, root.AddChild("Servers "))
        Assert.Equal(-1, root.AddChild(" SERVERS"))
        Assert.Equal(-1, root.AddChild("  "))
        Assert.Equal(-1, root.AddChild("A\B"))
        Assert.Equal(1, root.AddChild("Lab"))
        Assert.Equal("Servers ", root.Child(0).FolderName)
    End Sub

    <Fact>
    Public Sub FolderPathsSurviveAnXmlSerializerRoundTrip()
        Dim root As New FavoritesFolder("ROOT")
        Dim a As FavoritesFolder = root.Child(root.AddChild("A"))
        a.AddChild("B")
        Dim serializer As New XmlSerializer(GetType(FavoritesFolder))
        Dim text As New StringWriter
        serializer.Serialize(text, root)
        ' As after My.Settings.Reload: the loaded folders know their parents before RestoreParents runs.
        Dim loaded As FavoritesFolder = CType(serializer.Deserialize(New StringReader(text.ToString())), FavoritesFolder)
        ' Checking the path both before and after RestoreParents shows that running it on a tree
        ' whose parents are already set leaves the paths unchanged.
        Assert.Equal(New String() {"ROOT", "A", "B"}, loaded.Child(0).Child(0).PathArray(Nothing))
        FavoritesFolder.RestoreParents(loaded)
        Assert.Equal(New String() {"ROOT", "A", "B"}, loaded.Child(0).Child(0).PathArray(Nothing))
    End Sub

    Private Shared Function ExportThenImport(ByVal favs As Favorites, ByVal savePasswords As Boolean) As ImportFavorites
        ' The export target is created empty first and is handed to both dialogs.
        Dim file As String = TempFile(".xml", "")
        Dim messages As New List(Of String)
        Assert.Equal(DialogResult.OK, RunDialog(New ExportFavorites(favs, savePasswords), file, "ButtonExport", messages))
        Dim importer As New ImportFavorites
        ' The import is put into overwrite mode through its radio button before ButtonImport is
        ' clicked; the empty message list then covers both dialogs.
        Assert.Equal(DialogResult.OK, RunDialog(importer, file, "ButtonImport", messages, Sub(f) CType(f.Controls.Find("RadioButtonOverwrite", True)(0), RadioButton).Checked = True))
        Assert.Empty(messages)
        Return importer
    End Function

    <Fact>
    Public Sub ExportedFavoritesImportBackWithPasswordsOnlyWhenSaved()
        Dim favs As New Favorites
        favs.Add(Favorite("web", "web01", "ROOT\Servers"))
        favs.Add(Favorite("db", "db01", "ROOT"))
        favs.FavoritesList(0).SetPassword("secret")
        favs.FavoritesList(1).SetPassword("other")

        Dim importer As ImportFavorites = ExportThenImport(favs, False)
        ' SavePasswords is shared across all favorites and is expected True even after an export
        ' that left the passwords out.
        Assert.True(RDPConnectionProperties.SavePasswords)
        Assert.Equal(ImportFavorites.FavoriteOverwriteMode.Overwrite, importer.OverwriteMode)
        Dim imported As List(Of RDPConnectionProperties) = importer.FavoritesToImport.FavoritesList
        ' Each entry reads name|server|folder path|password; the empty last field shows that no
        ' password was exported, while names and folder paths come back in their original order.
        Assert.Equal(New String() {"web|web01|ROOT\Servers|", "db|db01|ROOT|"}, imported.Select(Function(f) f.FavoriteName & "|" & f.ServerName & "|" & f.EncodedFavoriteFolderPath & "|" & f.Password).ToArray())

        Assert.Equal("secret", ExportThenImport(favs, True).FavoritesToImport.FavoritesList(0).Password)
    End Sub

    <Fact>
    Public Sub FavoriteWithoutANameIsLeftOutOfTheImport()
        Dim favs As New Favorites
        favs.Add(Favorite("web", "web01", "ROOT"))
        favs.Add(Favorite("", "", "ROOT"))
        ' The file is written directly by XmlSerializer, so it can hold a favorite with an empty
        ' name; the import drops that favorite and reports it in one message box titled Import
        ' favorites.
        Dim serializer As New XmlSerializer(GetType(Favorites))
        Dim text As New StringWriter
        serializer.Serialize(text, favs)
        Dim messages As New List(Of String)
        Dim importer As New ImportFavorites
        Assert.Equal(DialogResult.OK, RunDialog(importer, TempFile(".xml", text.ToString()), "ButtonImport", messages))
        Assert.Equal(New String() {"web"}, importer.FavoritesToImport.FavoritesList.Select(Function(f) f.FavoriteName).ToArray())
        Assert.Equal(New String() {"Import favorites"}, messages.ToArray())
    End Sub

    <Fact>
    Public Sub RdpFileImportStartsFromACopyOfTheDefaultsAndGoesToTheChosenFolder()
        Dim file As String = TempFile(".rdp", "full address:s:host1" & vbCrLf)
        Dim defaults As RDPConnectionProperties = Favorite("", "", "")
        defaults.UserName = "admin"
        Dim messages As New List(Of String)
        Dim importer As New ImportFavorites
        ' The importer gets its defaults and its target folder through events; the favorite takes
        ' its name from the file's full address and its user name from the defaults.
        AddHandler importer.GetDefaultConnectionProperties, Sub(s, e) e.DefaultConnectionProperties = defaults
        AddHandler importer.SelectFavoriteFolder, Sub(s, e) e.EncodedFavoriteFolderPath = "ROOT\Lab"
        Assert.Equal(DialogResult.OK, RunDialog(importer, file, "ButtonImport", messages))
        Dim fav As RDPConnectionProperties = importer.FavoritesToImport.FavoritesList.Single()
        Assert.Equal("host1|ROOT\Lab|admin", fav.FavoriteName & "|" & fav.EncodedFavoriteFolderPath & "|" & fav.UserName)
        ' The defaults keep an empty ServerName, so the importer filled in a copy, not the object
        ' it was given.
        Assert.Equal("", defaults.ServerName)

        ' Cancelling the folder choice keeps the dialog open with nothing to import.
        Dim cancelled As New ImportFavorites
        AddHandler cancelled.SelectFavoriteFolder, Sub(s, e) e.Cancel = True
        ' The Cancel result comes from RunDialog closing the dialog that stayed open.
        Assert.Equal(DialogResult.Cancel, RunDialog(cancelled, file, "ButtonImport", messages))
        Assert.Null(cancelled.FavoritesToImport)
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub ClickingAFavoriteItemOpensACopyOfTheFavorite()
        Dim fav As RDPConnectionProperties = Favorite("web", "web01", "ROOT")
        Dim item As New ToolStripMenuItem_Favorite(fav)
        Dim launched As EventArgsLaunchFavorite = Nothing
        AddHandler item.Click_LaunchFavorite, Sub(s, e) launched = e
        item.PerformClick()
        ' A plain click asks for a new tab in the active pane and passes a separate copy of the
        ' favorite, carrying the same server.
        Assert.Equal(EventArgsLaunchFavorite.RDPOpenWhere.NewTabInActivePaneResetInProgress, launched.OpenWhere)
        Assert.Equal("web01", launched.FavoriteProperties.ServerName)
        Assert.NotSame(fav, launched.FavoriteProperties)
    End Sub

    <Fact>
    Public Sub KeysCollectionReadsTheDefaultValueOfItsSetting()
        ' The default as the attribute in the program's Settings.Designer.vb spells it: VB string literals and ChrW calls.
        Dim designer As String = File.ReadAllText(Path.Combine(Path.GetDirectoryName(GetType(FavoritesTests).Assembly.Location), "../../../RDTabs/src/My/Settings.Designer.vb"))
        ' The tempered group stops at the first ")>" after the attribute's opening bracket, so the
        ' closing brackets of ChrW calls inside the argument are kept; the match must be followed
        ' by the line continuation and the SysKey_FirstKeyList property.
        Dim expression As String = Regex.Match(designer, "DefaultSettingValueAttribute\(((?:(?!\)>).)*)\)>\s*_\s*Public ReadOnly Property SysKey_FirstKeyList", RegexOptions.Singleline).Groups(1).Value
        ' Each token is either a quoted literal with its doubled quotes unescaped or a ChrW(n)
        ' call turned into that character; the & operators between them are skipped, e.g. "a""b" &
        ' ChrW(65) gives a"bA.
        Dim xml As String = String.Concat(Regex.Matches(expression, """((?:[^""]|"""")*)""|ChrW\((\d+)\)").Cast(Of Match).Select(Function(m) If(m.Groups(2).Success, ChrW(CInt(m.Groups(2).Value)).ToString(), m.Groups(1).Value.Replace("""""", """"))))
        ' The settings system turns the default into a value the way My.Settings does.
        Dim setting As New SettingsProperty("SysKey_FirstKeyList") With {.PropertyType = GetType(KeysCollection), .SerializeAs = SettingsSerializeAs.Xml, .DefaultValue = xml}
        ' With SerializeAs.Xml, reading PropertyValue builds the collection from the default
        ' string by XML deserialization, as the settings system does for a setting with no stored
        ' value.
        Dim value As KeysCollection = CType(New SettingsPropertyValue(setting).PropertyValue, KeysCollection)
        Assert.Equal(New Keys() {Keys.LControlKey, Keys.RControlKey, Keys.LMenu, Keys.RMenu}, value.ToArray())
    End Sub

End Class
