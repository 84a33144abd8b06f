Imports System.Runtime.InteropServices
Imports System.Threading
Imports NorveTec.RDPControl
Imports RDTabs.RDTabPanelManager
Imports System.ComponentModel
Imports GlobalInputHook


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RDTabsMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components can be Nothing, so it is checked first. On the finalizer path (disposing
        ' False) other managed objects may already be finalized, so the component list is disposed
        ' only on an explicit Dispose.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs on both paths, after the component list, so the form's handle and
        ' child controls are released even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field lets methods of this class attach to the field's events with a Handles
    ''' clause. Assigning a different instance to the field moves those handlers to the new object,
    ''' and setting it to Nothing detaches them. Being Friend, these controls can be reached by any
    ''' code in the same assembly, not only by this form.
    ''' </summary>
    Friend WithEvents TabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelEscapeNotify As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms timer raises Tick through the form's message loop on the UI thread, so its
    ''' handlers can touch controls directly without Invoke. A slow handler freezes the whole
    ''' window, and ticks are not delivered while that thread is busy.
    ''' </summary>
    Friend WithEvents TimerHideEscapeNotify As System.Windows.Forms.Timer
    Friend WithEvents ToolToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefaultConnectionPropertiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoteComputerInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RDTabsUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBoxTabSelector As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Declared WithEvents like the standard controls, so its events can be handled on this form in
    ''' the same way.
    ''' </summary>
    Friend WithEvents ThumbnailChooserMain As NorveTec.TabSelector.ThumbnailChooser
    Friend WithEvents SaveCurrentTabToFavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReconnectTheActiveTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisconnectFromActiveTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators only divide menu entries visually and raise no click of their own, so they need
    ''' no handlers.
    ''' </summary>
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseAllTabsAndTabPanesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PictureBoxButtonSeparator As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Like the other Forms timers in this class, it raises Tick only while Enabled is True.
    ''' Setting Interval changes the spacing of later ticks.
    ''' </summary>
    Friend WithEvents TimerPostLoadOptions As System.Windows.Forms.Timer
    Friend WithEvents PanelHiddenMenu As System.Windows.Forms.Panel
    ''' <summary>
    ''' A NotifyIcon is a component rather than a child control, so it is not part of the form's
    ''' Controls collection. It stays in the notification area until it is hidden or disposed, even
    ''' after the form itself is hidden.
    ''' </summary>
    Friend WithEvents NotifyIconRDTabs As System.Windows.Forms.NotifyIcon
    ''' <summary>
    ''' A ContextMenuStrip appears only when it is assigned to a control's or icon's
    ''' ContextMenuStrip property, or when it is shown explicitly from code.
    ''' </summary>
    Friend WithEvents ContextMenuStripNotifyIcon As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowRDTabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitRDTabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllTabsInActivePaneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListAllSysKeysToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InActivePaneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InNewPaneToTheRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InNewPaneToTheLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InNewPaneAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InNewPaneBelowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DetachedFloatingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScreenCaptureActiveTabToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Ticks on the UI thread like the other timers here, so work done in its handler delays input
    ''' to the whole form.
    ''' </summary>
    Friend WithEvents TimerDetectLatestRDP As System.Windows.Forms.Timer
    Friend WithEvents ConnectionThumbnailSelectorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowHideMenuBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TimerSuppressDoubleKeypress As System.Windows.Forms.Timer
    Friend WithEvents ProfileCleanupUtilityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoteComputerInformationToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' One ToolTip component can serve many controls. The text for each control is registered
    ''' separately with SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTipNotifyIcon As System.Windows.Forms.ToolTip
    Friend WithEvents ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewConsoleWindowOutputToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewDetachedFloatingTabPaneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MicrosoftTerminalServicesManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

#Region "Function Variables"
    ''' <summary>
    ''' Nothing until a thread is created and assigned, so check it before calling any member.
    ''' </summary>
    Private _autoCheckThread As Threading.Thread

    ''' <summary>
    ''' Has no initializer, so it starts as Nothing. Like the thread field above, it must be checked
    ''' before any of its members are called.
    ''' </summary>
    Private _console As ConsoleWindow

#End Region

End Class
