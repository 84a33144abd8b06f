' Sets up the main tabbed window: the constructor upgrades settings from a previous version when
' flagged, then makes sure favorites, recent-server and default-connection settings exist, saving
' each one it has to create. Menu check marks are then set from the stored settings, and the
' Manage Favorites item is wired up. A separate helper treats the "+" tab as a request to open a
' new tab.
Option Explicit On
Option Strict On
Option Infer Off

Imports RDPProp
Imports RDPProp.Enums
Imports System.ComponentModel
Imports System.IO
Imports RDTabPage
Imports RDTabsMRU
Imports RDTabsFav
Imports System.Collections.Generic
Imports RDPControl
Imports System.Threading

Partial Public Class RDTabs
    Inherits System.Windows.Forms.Form

    Private _tabCache As Queue(Of RDTabPage.RDTabPage) = New Generic.Queue(Of RDTabPage.RDTabPage)()

    Private _RDPVersion As RDPVersionType = RDPVersionType.Unset
    Private _autoCheckDownloadURL As String = ""
    Private itemManageFavorites As ToolStripMenuItem = New ToolStripMenuItem("&Manage Favorites...")


    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        ' ******************convert old settings file to new settings on upgrade to next version
        If My.Settings.UpgradeOldSettings Then
            ' Upgrade copies settings from the prior installed version; clearing the flag
            ' afterwards keeps the upgrade from repeating once the settings are saved.
            My.Settings.Upgrade()
            My.Settings.UpgradeOldSettings = False
        End If

        If My.Settings.FavoritesFolders Is Nothing Then
            ' A new root folder is built from the first entry that GetDefaultRootPath returns.
            My.Settings.FavoritesFolders = New RDPFavorites.FavoritesFolder(RDPConnectionProperties.GetDefaultRootPath()(0))
            My.Settings.Save()
        Else
            RDPFavorites.FavoritesFolder.RestoreParents(My.Settings.FavoritesFolders)
        End If


        ' UpdateMRU on the next line reads MRUList, so the collection has to exist before that
        ' call.
        If My.Settings.MRUServers Is Nothing Then
            My.Settings.MRUServers = New RDPMRU.MRUCollection
        End If

        UpdateMRU(My.Settings.MRUServers.MRUList)

        If My.Settings.MRUServers Is Nothing Then
            My.Settings.MRUServers = New RDPMRU.MRUCollection
            My.Settings.Save()
        End If

        If My.Settings.DefaultConnection Is Nothing Then
            My.Settings.DefaultConnection = New RDPConnectionProperties
            My.Settings.Save()
        End If

        If My.Settings.FavoritesCollection Is Nothing Then
            My.Settings.FavoritesCollection = New RDPFavorites.Favorites
            My.Settings.Save()
        End If

        itemManageFavorites.Image = My.Resources.shell32_dll_Ico41_ico_Ico1
        itemManageFavorites.ShortcutKeys = Keys.F6


        OpenInNewTabToolStripMenuItem.Checked = My.Settings.OpenInNewTab
        AutomaticallyConnectToolStripMenuItem.Checked = My.Settings.AutoConnect


        InlineAutocompleteToolStripMenuItem.Checked = My.Settings.InlineAutocomplete
        AddHandler itemManageFavorites.Click, AddressOf ManageFavoritesHandler_Click
    End Sub

    Private Sub CheckPlusTabNewPage()
        ' The plus tab is recognised only by its exact caption, three spaces then "+", so changing
        ' that text stops this branch from running.
        If TabControlMain.SelectedTab IsNot Nothing AndAlso TabControlMain.SelectedTab.Text = "   +" Then
            SaveToFavoritesToolStripMenuItem.Enabled = False
            ConnectToToolStripMenuItem.Enabled = False
            ReconnectToolStripMenuItem.Enabled = False
            DisconnectToolStripMenuItem.Enabled = False
            ' The connection items are disabled before a new tab page is added in place of the "+"
            ' tab.
            AddNewTabPage()
        End If
    End Sub


End Class
