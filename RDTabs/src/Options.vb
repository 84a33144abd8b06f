' The Options form holds the settings controls for tab closing on disconnect, gateway support,
' import and export, how favorite links open, low-level input hooks and connection-property
' caching. It also holds some working state. Field initializers run first: they record the hook
' settings and build the help text and the key-name tables. The constructor then calls
' InitializeComponent to create the controls. Dispose releases the components container before the
' base form cleans up.
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the components container
        ' throws.
        Try
            ' The container is released only on an explicit Dispose call, where disposing is True,
            ' and only if it was actually created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents CheckBoxAutomaticallyCloseTabOnDisconnect As CheckBox
    Friend WithEvents CheckBoxTSGSupport As CheckBox
    Friend WithEvents ButtonExport As Button
    Friend WithEvents ButtonImport As Button
    Friend WithEvents RadioButtonOpenNeverConnected As RadioButton
    Friend WithEvents RadioButtonOpenNotConnected As RadioButton
    Friend WithEvents RadioButtonAlwaysOpenCurrentTab As RadioButton
    Friend WithEvents RadioButtonAlwaysOpenNewTab As RadioButton
    Friend WithEvents GroupBoxFavoriteLinkBehavior As GroupBox
    Friend WithEvents RadioButtonNewTabTab As RadioButton
    Friend WithEvents RadioButtonLeftCornerButton As RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxInputHooks As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxEnableLowLevelMouseHook As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEnableLowLevelKeyboardHook As System.Windows.Forms.CheckBox
    Friend WithEvents LinkLabelMouseHookInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelKeyboardHookInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelHookWarning As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCacheConnectionProperties As CheckBox
    Friend WithEvents LinkLabelCacheConnectionProperties As LinkLabel
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label

    ''' <summary>
    ''' Starts as True every time the form is constructed.
    ''' </summary>
    Private _disableApply As Boolean = True
    ''' <summary>
    ''' Field initializers run before the constructor body calls InitializeComponent. These two
    ''' fields therefore keep the hook settings as they were when the form opened, whatever the
    ''' controls are later set to.
    ''' </summary>
    Private _oldKeyboardHookState As Boolean = My.Settings.EnableKeyboardHook
    Private _oldMouseHookState As Boolean = My.Settings.EnableMouseHook
    ''' <summary>
    ''' Every shortcut line starts with the literal token [KEY] rather than a specific key name. The
    ''' doubled quotes put literal quote marks around "floating tab" in the help text.
    ''' </summary>
    Private _allSysKeys As String = "[KEY] F2 - Currently assigned keys / Help (this window)" & vbCrLf & vbCrLf & _
        "[KEY] T - Set keyboard focus to the active tab" & vbCrLf & _
        "[KEY] + (Plus) - Set active tab to the next tab in current tab pane" & vbCrLf & _
        "[KEY] - (Minus) - Set active tab to the previous tab in current tab pane" & vbCrLf & _
        "[KEY] Page Down - Move to next tab pane" & vbCrLf & _
        "[KEY] Page Up - Move to previous tab pane" & vbCrLf & _
        "[KEY] ] (Right square bracket) - Set active tab to the next ""floating tab""" & vbCrLf & _
        "[KEY] [ (Left square bracket) - Set active tab to the previous ""floating tab""" & vbCrLf & _
        "[KEY] / (Forward slash) - Toggle active tab between floating tabs and docked tabs" & vbCrLf & _
        "[KEY] \ (Back slash) - Display active tab context menu" & vbCrLf & _
        "[KEY] Insert - Display tab pane context menu" & vbCrLf & _
        "[KEY] Print Screen - Send a screen capture of the active tab to the clipboard" & vbCrLf & _
        "[KEY] F8 - Disconnect from remote server in active tab" & vbCrLf & _
        "[KEY] F9 - Open/Close Connection Thumbnail Selector" & vbCrLf & _
        "[KEY] F10 - Activate menu bar" & vbCrLf & _
        "[KEY] F11 - Toggle Full Screen Mode" & vbCrLf & _
        "[KEY] F12 - Show/Hide Menu Bar (in Full Screen Mode)"
    ''' <summary>
    ''' _xlateKeys and _xlateStrings are parallel arrays of six entries, paired by index. For
    ''' example, "LMenu" at index 1 maps to "Left Alt Key" at index 1. Any entry added or removed in
    ''' one array must change the other at the same position.
    ''' </summary>
    Private _xlateKeys As String() = New String() {"RMenu", "LMenu", "RControlKey", "LControlKey", "RWin", "LWin"}
    Private _xlateStrings As String() = New String() {"Right Alt Key (AltGr)", "Left Alt Key", "Right Control Key", "Left Control Key", "Right Windows Logo Key", "Left Windows Logo Key"}

    ''' <summary>
    ''' Builds every designer control through InitializeComponent after the field initializers above
    ''' have run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
