' Designer-maintained half of the main form class, holding its controls as fields and the form's
' disposal logic. The fields cover a top menu strip with nested menu items and separators, a
' draggable tab control with a separate tab page, picture boxes, a label, two tooltips and a
' timer. Each control field is Friend WithEvents, so handler methods in other parts of this
' partial class can bind to it with Handles clauses, and other code in the assembly can reach it.
' Dispose releases the components container before letting the base form tear down its window and
' child controls. A private field can hold a reference to a background thread, though nothing
' shown here starts or stops it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RDTabs
    Inherits System.Windows.Forms.Form

#Region "Properties, Constructors and Initialisers"
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Marked as non-user code so that, with Just My Code enabled, the debugger steps over this
    ''' method instead of into it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, not during finalization, when
        ' managed objects they hold may already be finalized. The Nothing check covers a form
        ' whose container was never created, where calling Dispose would throw.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, whatever the state of components, so the base form always frees its
        ' window handle and child controls. Skipping it would leak those handles.
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' With WithEvents, assigning a new object to one of these fields moves every Handles-bound
    ''' handler from the old object to the new one, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents MenuStripTop As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllTabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelMenu As System.Windows.Forms.Panel
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutRemoteDesktopTabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseAllTabsExceptActiveTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Typed as the DraggableTabControl class from its own namespace rather than the standard
    ''' TabControl, so handlers see that control's members and events.
    ''' </summary>
    Friend WithEvents TabControlMain As DraggableTabControl.DraggableTabControl
    Friend WithEvents TabPageAdd As System.Windows.Forms.TabPage
    Friend WithEvents FullScreenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBoxFullScreen As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A ToolStripComboBox is a tool strip item hosted inside a menu, not a free-standing control,
    ''' so it is reached through the menu that contains it.
    ''' </summary>
    Friend WithEvents ComboBoxConnectToNewTab As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents PictureBoxFSMinimize As System.Windows.Forms.PictureBox
    Friend WithEvents PreferencesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabBehaviorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewTabsOnrightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewTabsOnleftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabsScrollOnOverflowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabsstackOnOverflowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AutoTabWidthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FixedTabWidthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FavoritesBehaviorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenInNewTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutomaticallyConnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefaultConnectionSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InlineAutocompleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActiveTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConnectToToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReconnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisconnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseActiveTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveToFavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The trailing 1 tells this item apart from the similarly named field above. A ToolStripItem
    ''' can have only one owner, so a command shown in two menus needs two separate item instances,
    ''' each with its own handlers.
    ''' </summary>
    Friend WithEvents CloseActiveTabToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FullScreenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideMenuBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowMenuBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBoxFSHideMenuBar As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents WarningsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PromptWhenClosingApplicationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PromptWhenClosingCurrentTabIfSessionIsStillActiveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckForUpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SavePasswordsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread through the message loop, so its handler
    ''' can touch controls directly but blocks the interface while it runs.
    ''' </summary>
    Friend WithEvents TimerAutoCheck As System.Windows.Forms.Timer
    Friend WithEvents PictureBoxUpdate As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Two separate ToolTip components exist, so each can keep its own delay and display settings
    ''' apart from the other.
    ''' </summary>
    Friend WithEvents ToolTipMain As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTipUpdate As System.Windows.Forms.ToolTip
    Friend WithEvents UpdatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutomaticallyNotifyWhenANewVersionOfRDTabsIsAvailableToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBoxFSExitRDTabs As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DonateToSupportRDTabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NorveTecMusicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RDTabsWebsiteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RDTabsForumsTechnicalSupportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' thread object that runs auto updates
    ''' </summary>
    ''' <remarks></remarks>
    Private _autoCheckThread As System.Threading.Thread

#End Region

End Class
