' Hosts a detached, floating window of tab panes: the constructor builds a PageGroupSplitter from
' the given options and fills the form with it, and every pane event it raises is re-raised from
' the form so the tab manager only has to subscribe here. The menu bar drives the tab manager and
' the active page's connection, and it also runs a full screen mode. Full screen drops the border
' and shows its own minimize, close and collapse buttons, and in that mode the menu bar can be
' collapsed to a thin hover strip. The Favorites submenu is a lazily refreshed copy of the main
' form's Favorites menu. Closing the window closes every pane's tabs unless the splitter has
' already reported that it is empty.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class FloatingPanel
    ''' <summary>
    ''' Set just before the form closes itself because the splitter reported that no panes are left,
    ''' so OnClosing can skip the close-all-tabs pass over an empty tree.
    ''' </summary>
    Private _isPanelEmpty As Boolean = False
    ''' <summary>
    ''' The manager that owns this window; menu commands, focus refresh and size queries all go
    ''' through it, so it must be non-null before the form is activated.
    ''' </summary>
    Private _tabManagerRef As RDTabPanelManager = Nothing
    ''' <summary>
    ''' Window state saved when full screen is entered, so leaving full screen can restore it, for
    ''' example to Maximized.
    ''' </summary>
    Private _lastWindowState As FormWindowState = FormWindowState.Normal
    ''' <summary>
    ''' Distance in pixels from the full screen button's left edge to the menu strip's right edge,
    ''' measured once in the constructor so the button can be pinned relative to the right edge
    ''' whatever the form's width.
    ''' </summary>
    Private _locationFullScreen As Integer = 0
    ''' <summary>
    ''' True while the menu bar is held hidden ("sticky") in full screen; the temporary hover reveal
    ''' shows the bar without clearing this flag.
    ''' </summary>
    Private _isMenuHidden As Boolean = False
    ''' <summary>
    ''' Designer height of the menu panel, saved on load because hiding shrinks the panel to 1 pixel
    ''' and showing has to put it back.
    ''' </summary>
    Private _normalPanelMenuHeight As Integer = 0
    ''' <summary>
    ''' Time stamp of the main form's favorites rebuild last copied into this menu. A Nothing
    ''' DateTime in VB is DateTime.MinValue, so the first menu activation always copies.
    ''' </summary>
    Private _lastFavoritesRebuild As DateTime = Nothing
    Private _isThisPanelActivated As Boolean = False
    ''' <summary>
    ''' Current image set for the collapse button. StickyHideMenuBar swaps these three fields
    ''' between the normal and _DN variants, and the hover and press handlers always read the
    ''' current set.
    ''' </summary>
    Private _collapse_normal As Image = My.Resources.FS_Collapse
    Private _collapse_light As Image = My.Resources.FS_Collapse_light
    Private _collapse_dark As Image = My.Resources.FS_Collapse_dark
    ''' <summary>
    ''' Kept for the life of the form and put back as the first item each time the Favorites submenu
    ''' is rebuilt; its click goes to the main form.
    ''' </summary>
    Private itemManageFavorites As New System.Windows.Forms.ToolStripMenuItem("&Manage Favorites...")

    Public Const WM_SYSCOMMAND As Integer = 274
    Public Const MF_SEPARATOR As Integer = 2048
    Public Const MF_BYPOSITION As Integer = 1024
    Public Const MF_STRING As Integer = 0
    Public Const NEWMENU_Dock As Integer = 1069
    Public Const NEWMENU_FullScreen As Integer = 1070

    <DllImport("user32.dll", EntryPoint:="GetSystemMenu", CallingConvention:=CallingConvention.Cdecl)> _
    Private Shared Function GetSystemMenu(ByVal hWnd As IntPtr, ByVal bRevert As Boolean) As IntPtr
    End Function

    <DllImport("user32.dll", EntryPoint:="InsertMenu", CharSet:=CharSet.Auto, SetLastError:=True)> _
    Private Shared Function InsertMenu(ByVal hMenu As IntPtr, ByVal uPosition As Integer, ByVal uFlags As Integer, ByVal uIDNewItem As Integer, <MarshalAs(UnmanagedType.LPTStr)> ByVal lpNewItem As String) As Boolean
    End Function

    <DllImport("user32.dll", EntryPoint:="GetMenuItemCount")> _
    Private Shared Function GetMenuItemCount(ByVal hMenu As IntPtr) As Integer
    End Function

	Public Sub New(ByVal tabManagerReference As RDTabPanelManager, pgo As NorveTec.TabPanel.PageGroupOptions)
        InitializeComponent()
		' The splitter is created in code rather than by the designer because it needs the page
		' group options passed in.
		PageGroupSplitter1 = New NorveTec.TabPanel.PageGroupSplitter(pgo)

		PageGroupSplitter1.Dock = DockStyle.Fill
		PageGroupSplitter1.IsSplit = False
		' Location and Size are overridden by Dock Fill once the control is laid out.
		PageGroupSplitter1.Location = New Point(0, 22)
		PageGroupSplitter1.Name = "PageGroupSplitter1"
		PageGroupSplitter1.Orientation = Orientation.Vertical
		PageGroupSplitter1.Size = New Size(692, 449)
		PageGroupSplitter1.TabIndex = 0

		Controls.Add(PageGroupSplitter1)
		' With Dock Fill, bringing the control to the front makes it dock last, so it takes only
		' the space left after the docked menu panel.
		PageGroupSplitter1.BringToFront()
		' The settings hold Decimal values, so they are converted to whole pixels here.
		Width = Decimal.ToInt32(My.Settings.DetachedTabDefaultWidth)
		Height = Decimal.ToInt32(My.Settings.DetachedTabDefaultHeight)
        _tabManagerRef = tabManagerReference
		' Example: with a 692 px menu strip and the button's left edge at 660, this stores 32.
		' Leaving full screen puts the button back at width - 32, and entering full screen puts it
		' at width - 32 - 70.
		_locationFullScreen = MenuStripTop.Width - PictureBoxFullScreen.Left
	End Sub
    Private Sub FloatingPanel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Read in Load, before any hiding, so this is the full designer height.
        _normalPanelMenuHeight = PanelMenu.Height
        itemManageFavorites.Image = My.Resources.shell32_dll_Ico41_ico_Ico1
        itemManageFavorites.ShortcutKeys = Keys.F6
        ' Attached once here; the item survives rebuilds, so the handler is never attached twice.
        AddHandler itemManageFavorites.Click, AddressOf ManageFavoritesHandler_Click
    End Sub
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        MyBase.WndProc(m)
        
    End Sub

	Protected Overrides Sub OnClosing(e As System.ComponentModel.CancelEventArgs)
		MyBase.OnClosing(e)
		' When the splitter emptied itself, the close was started from
		' PageGroupSplitter1_PageGroupSplitterIsEmpty and there are no tabs left to close.
		If Not _isPanelEmpty Then
			CloseAllPageGroupsInSplitter(Me.PageGroupSplitter1)
		End If
		' Assigning Nothing to a WithEvents field detaches all of its Handles-bound handlers, so
		' the discarded splitter can no longer raise events into this form.
		Me.PageGroupSplitter1 = Nothing
		Me.Controls.Clear()

	End Sub

	''' <summary>
	''' Closes every pane in the splitter tree with CloseAllTabsInThisPane(False). Each pass walks
	''' down the chain of Panel2 splitters to the deepest one and closes the page group in its
	''' Panel2, or in its Panel1 when that splitter is no longer split. The loop only ends once the
	''' root reports IsSplit False, so it depends on each close reshaping the tree. The root's own
	''' Panel1 page group is closed last.
	''' </summary>
	Private Sub CloseAllPageGroupsInSplitter(pgs As NorveTec.TabPanel.PageGroupSplitter)

		Do While pgs.IsSplit
			Dim ppg As NorveTec.TabPanel.PageGroupSplitter = pgs
			' The type checks compare exact runtime types, so a subclass of PageGroupSplitter or
			' PageGroup would not match and would not be descended into or closed.
			Do While ppg.IsSplit AndAlso ppg.GetPanel2.GetType Is GetType(NorveTec.TabPanel.PageGroupSplitter)
				ppg = CType(ppg.GetPanel2, NorveTec.TabPanel.PageGroupSplitter)
			Loop
			If ppg.IsSplit Then
				If ppg.GetPanel2.GetType Is GetType(NorveTec.TabPanel.PageGroup) Then
					CType(ppg.GetPanel2, NorveTec.TabPanel.PageGroup).CloseAllTabsInThisPane(False)
				End If
			Else
				If ppg.GetPanel1.GetType Is GetType(NorveTec.TabPanel.PageGroup) Then
					CType(ppg.GetPanel1, NorveTec.TabPanel.PageGroup).CloseAllTabsInThisPane(False)
				End If
			End If
		Loop
		If pgs.GetPanel1.GetType Is GetType(NorveTec.TabPanel.PageGroup) Then
			CType(pgs.GetPanel1, NorveTec.TabPanel.PageGroup).CloseAllTabsInThisPane(False)
		End If

	End Sub
    Protected Overrides Sub OnActivated(e As System.EventArgs)
        MyBase.OnActivated(e)
		' Each activation gives focus back to the splitter's top control and to the manager's
		' active page, then has the manager redraw all tab panels so they show which window is now
		' active.
		_isThisPanelActivated = True
        PageGroupSplitter1.SetFocusFromTopControl()
		If _tabManagerRef.ActivePage IsNot Nothing Then
			_tabManagerRef.ActivePage.RaiseSetFocusToMeEvent()
		End If
        _tabManagerRef.RefreshAllTabPanels()
    End Sub
    Protected Overrides Sub OnDeactivate(e As System.EventArgs)
        MyBase.OnDeactivate(e)
        _isThisPanelActivated = False
    End Sub

	''' <summary>
	''' These events mirror the splitter's own events one to one; the handlers below re-raise them
	''' with the original sender so the owner can wire up the form and not the inner splitter.
	''' </summary>
	Public Event DockFloatingPanel(ByVal sender As Object, ByVal e As EventArgs)
	Public Event AddTabRequested(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Event CloseTab(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs)
	Public Event CloseAllTabs(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs)
	Public Event CloseAllTabsExceptActive(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs)
	Public Event DetachTabRequested(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs)
	Public Event PageGroupSplitterIsEmpty(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Event SetFocusToThisPage(ByVal sender As Object, ByVal e As FloatingTabPanel_FocusToThisPageEventArgs)
	Public Event PageReceivedFocus(ByVal sender As Object, ByVal e As System.EventArgs)
	Public Event CheckActivePage(ByVal sender As Object, ByVal e As NorveTec.TabPanel.CheckActivePageEventArgs)
	Public Event EnqueueTab(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs)
	Public Event RequestUnboundTab(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs)
	Public Event MayIMiddleClickClose(ByVal sender As Object, ByVal e As NorveTec.TabPanel.YesOrNoEventArgs)
	Public Event RequestPageGroupOptions(ByVal sender As Object, ByVal e As NorveTec.TabPanel.PageGroupOptionsEventArgs)
	Friend WithEvents PageGroupSplitter1 As NorveTec.TabPanel.PageGroupSplitter
    Private Sub PageGroupSplitter1_AddTabRequested(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageGroupSplitter1.AddTabRequested
		RaiseEvent AddTabRequested(sender, e)
	End Sub
	Private Sub PageGroupSplitter1_CloseTab(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.CloseTab
		RaiseEvent CloseTab(sender, e)
	End Sub
	Private Sub PageGroupSplitter1_CloseAllTabs(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.CloseAllTabs
		RaiseEvent CloseAllTabs(sender, e)
	End Sub
	Private Sub PageGroupSplitter1_CloseAllTabsExceptActive(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.CloseAllTabsExceptActive
		RaiseEvent CloseAllTabsExceptActive(sender, e)
	End Sub
	Private Sub PageGroupSplitter1_DetachTabRequested(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.DetachTabRequested
		RaiseEvent DetachTabRequested(sender, e)
	End Sub
	Public Sub PageGroupSplitter1_SetFocusToThisPage(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageGroupSplitter1.SetFocusToThisPage
		' Unlike the other forwards, this one replaces the event args with one carrying this
		' window's splitter, so listeners know which floating window asked for focus.
		RaiseEvent SetFocusToThisPage(sender, New FloatingTabPanel_FocusToThisPageEventArgs(PageGroupSplitter1))
	End Sub
	Private Sub PageGroupSplitter1_PageReceivedFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageGroupSplitter1.PageReceivedFocus
		RaiseEvent PageReceivedFocus(sender, e)
	End Sub
	Private Sub PageGroupSplitter1_CheckActivePage(ByVal sender As Object, ByVal e As NorveTec.TabPanel.CheckActivePageEventArgs) Handles PageGroupSplitter1.CheckActivePage
		RaiseEvent CheckActivePage(sender, e)
	End Sub
	Private Sub PageGroupSplitter1_EnqueueTab(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.EnqueueTab
		RaiseEvent EnqueueTab(sender, e)
	End Sub
	Private Sub PageGroupSplitter1_RequestUnboundTab(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.RequestUnboundTab
		RaiseEvent RequestUnboundTab(sender, e)
	End Sub
	Private Sub PageGroupSplitter1_MayIMiddleClickClose(ByVal sender As Object, ByVal e As NorveTec.TabPanel.YesOrNoEventArgs) Handles PageGroupSplitter1.MayIMiddleClickClose
		RaiseEvent MayIMiddleClickClose(sender, e)
	End Sub
	Private Sub PageGroupSplitter1_RequestPageGroupOptions(ByVal sender As Object, ByVal e As NorveTec.TabPanel.PageGroupOptionsEventArgs) Handles PageGroupSplitter1.RequestPageGroupOptions
		RaiseEvent RequestPageGroupOptions(sender, e)
	End Sub
	Private Sub PageGroupSplitter1_PageGroupSplitterIsEmpty(ByVal sender As Object, ByVal e As System.EventArgs) Handles PageGroupSplitter1.PageGroupSplitterIsEmpty
		' The flag must be set before Close, because Close runs OnClosing synchronously, and that
		' check has to see it.
		_isPanelEmpty = True
		Me.Close()
	End Sub
    ''' <summary>
    ''' Answers the splitter's size request with the splitter's client size, plus the size of the
    ''' outer tab panel that the manager finds by searching from Panel1.
    ''' </summary>
    Private Sub PageGroupSplitter1_RequestAppWindowSize(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_RequestAppWindowSize) Handles PageGroupSplitter1.RequestAppWindowSize
        e.AppWindowSize = PageGroupSplitter1.Size
        e.OuterTabPanelSize = _tabManagerRef.DigForTabPanelSize(PageGroupSplitter1.GetPanel1)
    End Sub
    ''' <summary>
    ''' Copies the enabled state of the connection menu from the given args. Both screen capture
    ''' items follow the single ScreenCapture flag, and the reconnect caption keeps everything after
    ''' the first ten characters of ReconnectText behind a fixed prefix.
    ''' </summary>
    Public Sub SetConnectionMenu(e As RDPControl.RDPControlEventArgs_ConnectionMenuChanged)
        ReconnectActiveTabToolStripMenuItem.Enabled = e.Reconnect
        ScreenCaptureActiveTabToClipboardToolStripMenuItem.Enabled = e.ScreenCapture
        ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Enabled = e.ScreenCapture
        DisconnectActiveTabToolStripMenuItem.Enabled = e.Disconnect
        SaveActiveTabToFavoritesToolStripMenuItem.Enabled = e.SaveToFavorites
        ReconnectActiveTabToolStripMenuItem.Text = "Reconnect Active Tab" & e.ReconnectText.Substring(10)
    End Sub
    ''' <summary>
    ''' Hover reveal: only when the setting does not require a click, only in borderless full
    ''' screen, and only while the bar is held hidden. It shows the bar temporarily, so
    ''' _isMenuHidden stays True and leaving the menu area collapses it again.
    ''' </summary>
    Private Sub PanelHiddenMenu_MouseMove(sender As Object, e As System.EventArgs) Handles PanelHiddenMenu.MouseHover
        If Not My.Settings.HiddenMenuBarRequiesClickToReturn Then
            If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
                If _isMenuHidden Then
                    TemporarilyHideMenuBar(False)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Click reveal, used when the setting requires a click: it both shows the bar and clears the
    ''' sticky hidden state, so the bar stays shown after the mouse leaves.
    ''' </summary>
    Private Sub PanelHiddenMenu_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PanelHiddenMenu.MouseClick
        If My.Settings.HiddenMenuBarRequiesClickToReturn Then
            If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
                If _isMenuHidden Then
                    TemporarilyHideMenuBar(False)
                    StickyHideMenuBar(False)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared by the menu panel and every control on it, because moving from one child to a sibling
    ''' raises MouseLeave even while the pointer is still over the bar. The position test against
    ''' PanelMenu decides whether the pointer really left.
    ''' </summary>
    Private Sub AllMenuStuff_MouseLeave(sender As Object, e As System.EventArgs) Handles MenuStripTop.MouseLeave, PanelMenu.MouseLeave, PictureBoxFullScreen.MouseLeave, PictureBoxFSExitRDTabs.MouseLeave, PictureBoxFSHideMenuBar.MouseLeave, PictureBoxFSMinimize.MouseLeave, PictureBoxButtonSeparator.MouseLeave
        If _isMenuHidden Then
            ' An open Connection or Favorites dropdown reads as Pressed; collapsing then would
            ' hide the strip the dropdown belongs to, so MenuItems_DropDownClosed handles that
            ' case when the dropdown closes.
            If Not ConnectionToolStripMenuItem.Pressed AndAlso Not FavoritesToolStripMenuItem.Pressed Then
                If Not PanelMenu.ClientRectangle.Contains(PanelMenu.PointToClient(Control.MousePosition)) Then
                    TemporarilyHideMenuBar(True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' When a dropdown closes outside the bar's area, no MouseLeave follows, so the collapse is
    ''' done here.
    ''' </summary>
    Private Sub MenuItems_DropDownClosed(sender As Object, e As System.EventArgs) Handles ConnectionToolStripMenuItem.DropDownClosed, FavoritesToolStripMenuItem.DropDownClosed
        If _isMenuHidden Then
            If Not PanelMenu.ClientRectangle.Contains(PanelMenu.PointToClient(Control.MousePosition)) Then
                TemporarilyHideMenuBar(True)
            End If
        End If
    End Sub
    Private Sub InActivePaneToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles InActivePaneToolStripMenuItem.Click
        ' Creates a tab through the manager; the meaning of the flag arguments is defined by
        ' RDTabPanelManager.CreateTab.
        _tabManagerRef.CreateTab(Nothing, False, Nothing, False, False, True)
    End Sub
    Private Sub InNewPaneToTheRightToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles InNewPaneToTheRightToolStripMenuItem.Click
        ' The pane and connection commands below do nothing when there is no active page, or no
        ' parent page group or RDP reference for it.
        If _tabManagerRef.ActivePage IsNot Nothing Then
            If _tabManagerRef.ActivePage.MyParentPageGroup IsNot Nothing Then
                _tabManagerRef.ActivePage.MyParentPageGroup.NewTabAndPaneToTheRight(Nothing)
            End If
        End If
    End Sub
    Private Sub InNewPaneToTheLeftToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles InNewPaneToTheLeftToolStripMenuItem.Click
        If _tabManagerRef.ActivePage IsNot Nothing Then
            If _tabManagerRef.ActivePage.MyParentPageGroup IsNot Nothing Then
                _tabManagerRef.ActivePage.MyParentPageGroup.NewTabAndPaneToTheLeft(Nothing)
            End If
        End If
    End Sub
    Private Sub InNewPaneAboveToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles InNewPaneAboveToolStripMenuItem.Click
        If _tabManagerRef.ActivePage IsNot Nothing Then
            If _tabManagerRef.ActivePage.MyParentPageGroup IsNot Nothing Then
                _tabManagerRef.ActivePage.MyParentPageGroup.NewTabAndPaneAbove(Nothing)
            End If
        End If
    End Sub
    Private Sub InNewPaneBelowToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles InNewPaneBelowToolStripMenuItem.Click
        If _tabManagerRef.ActivePage IsNot Nothing Then
            If _tabManagerRef.ActivePage.MyParentPageGroup IsNot Nothing Then
                _tabManagerRef.ActivePage.MyParentPageGroup.NewTabAndPaneBelow(Nothing)
            End If
        End If
    End Sub
    Private Sub DetachedFloatingToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles DetachedFloatingToolStripMenuItem.Click
        _tabManagerRef.CreateNewFloatingTab(Nothing, False, True)
    End Sub
    Private Sub NewDetachedFloatingTabPaneToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles NewDetachedFloatingTabPaneToolStripMenuItem.Click
        _tabManagerRef.NewFloatingTabPanel()
    End Sub
    Private Sub FullScreenToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles FullScreenToolStripMenuItem.Click
        ' Sizable is the windowed state; any other border style is taken as full screen, so the
        ' click toggles back.
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable Then
            FullScreen(True)
        Else
            FullScreen(False)
        End If
    End Sub
    Private Sub HideMenuBarToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles HideMenuBarToolStripMenuItem.Click
        ' Outside full screen, StickyHideMenuBar treats True as False, so this cannot hide the bar
        ' in a normal window.
        StickyHideMenuBar(Not _isMenuHidden)
    End Sub
    Private Sub SaveActiveTabToFavoritesToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SaveActiveTabToFavoritesToolStripMenuItem.Click
        If _tabManagerRef.ActivePage IsNot Nothing Then
            If _tabManagerRef.ActivePage.RDPRef IsNot Nothing Then
                _tabManagerRef.ActivePage.RDPRef.CallSaveToFavorites()
            End If
        End If
    End Sub
    Private Sub ScreenCaptureActiveTabToClipboardToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ScreenCaptureActiveTabToClipboardToolStripMenuItem.Click
        _tabManagerRef.CaptureActiveTabScreenToClipboard()
    End Sub
    Private Sub ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ScreenCaptureRegionOfActiveTabToClipboardToolStripMenuItem.Click
        If _tabManagerRef.ActivePage IsNot Nothing Then
            If _tabManagerRef.ActivePage.RDPRef IsNot Nothing Then
                _tabManagerRef.ActivePage.RDPRef.CallScreenRegionCapture()
            End If
        End If
    End Sub
    Private Sub ReconnectActiveTabToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles ReconnectActiveTabToolStripMenuItem.Click
        If _tabManagerRef.ActivePage IsNot Nothing Then
            If _tabManagerRef.ActivePage.RDPRef IsNot Nothing Then
                _tabManagerRef.ActivePage.RDPRef.CallReconnect()
            End If
        End If
    End Sub
    Private Sub DisconnectActiveTabToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles DisconnectActiveTabToolStripMenuItem.Click
        If _tabManagerRef.ActivePage IsNot Nothing Then
            If _tabManagerRef.ActivePage.RDPRef IsNot Nothing Then
                _tabManagerRef.ActivePage.RDPRef.CallDisconnect()
            End If
        End If
    End Sub
    Private Sub CloseActiveTabToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CloseActiveTabToolStripMenuItem.Click
        If _tabManagerRef.ActivePage IsNot Nothing Then
            If _tabManagerRef.ActivePage.RDPRef IsNot Nothing Then
                _tabManagerRef.ActivePage.RDPRef.CallClose()
            End If
        End If
    End Sub
    Private Sub CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CloseAllTabsInActivePaneExceptActiveTabToolStripMenuItem.Click
        If _tabManagerRef.ActivePage IsNot Nothing Then
            If _tabManagerRef.ActivePage.MyParentPageGroup IsNot Nothing Then
                _tabManagerRef.ActivePage.MyParentPageGroup.CloseAllOtherTabsExceptActiveTabInThisPane()
            End If
        End If
    End Sub
    Private Sub CloseAllTabsInActivePaneToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CloseAllTabsInActivePaneToolStripMenuItem.Click
        If _tabManagerRef.ActivePage IsNot Nothing Then
            If _tabManagerRef.ActivePage.MyParentPageGroup IsNot Nothing Then
                _tabManagerRef.ActivePage.MyParentPageGroup.CloseAllTabsInThisPane(True)
            End If
        End If
    End Sub
    Private Sub CloseAllTabsInThisFloatingTabPanelToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles CloseAllTabsInThisFloatingTabPanelToolStripMenuItem.Click
        ' Closing the form goes through OnClosing, which closes every tab in this window's panes.
        Me.Close()
    End Sub
    Private Sub PictureBoxFullScreen_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFullScreen.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable Then
                FullScreen(True)
            Else
                FullScreen(False)
            End If
        End If
    End Sub
    Private Sub PictureBoxFullScreen_MouseEnter(sender As Object, e As System.EventArgs) Handles PictureBoxFullScreen.MouseEnter
        PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen_light
    End Sub
    Private Sub PictureBoxFullScreen_MouseLeave(sender As Object, e As System.EventArgs) Handles PictureBoxFullScreen.MouseLeave
        PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen
    End Sub
    Private Sub PictureBoxFullScreen_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFullScreen.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen_dark
        End If
    End Sub
    Private Sub PictureBoxFullScreen_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFullScreen.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            PictureBoxFullScreen.Image = My.Resources.ToggleFullScreen
        End If
    End Sub
    Private Sub PictureBoxFSExitRDTabs_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSExitRDTabs.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' In full screen this button closes only this floating window.
            Me.Close()
        End If
    End Sub
    Private Sub PictureBoxFSExitRDTabs_MouseEnter(sender As Object, e As System.EventArgs) Handles PictureBoxFSExitRDTabs.MouseEnter
        PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit_light
    End Sub
    Private Sub PictureBoxExitRDTabs_MouseLeave(sender As Object, e As System.EventArgs) Handles PictureBoxFSExitRDTabs.MouseLeave
        PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit
    End Sub
    Private Sub PictureBoxExitRDTabs_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSExitRDTabs.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit_dark
        End If
    End Sub
    Private Sub PictureBoxExitRDTabs_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSExitRDTabs.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            PictureBoxFSExitRDTabs.Image = My.Resources.FS_Exit
        End If
    End Sub
    Private Sub PictureBoxFSMinimize_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSMinimize.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.WindowState = FormWindowState.Minimized
        End If
    End Sub
    Private Sub PictureBoxFSMinimize_MouseEnter(sender As Object, e As System.EventArgs) Handles PictureBoxFSMinimize.MouseEnter
        PictureBoxFSMinimize.Image = My.Resources.FS_Minimize_light
    End Sub
    Private Sub PictureBoxFSMinimize_MouseLeave(sender As Object, e As System.EventArgs) Handles PictureBoxFSMinimize.MouseLeave
        PictureBoxFSMinimize.Image = My.Resources.FS_Minimize
    End Sub
    Private Sub PictureBoxFSMinimize_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSMinimize.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            PictureBoxFSMinimize.Image = My.Resources.FS_Minimize_dark
        End If
    End Sub
    Private Sub PictureBoxFSMinimize_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSMinimize.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            PictureBoxFSMinimize.Image = My.Resources.FS_Minimize
        End If
    End Sub
    Private Sub PictureBoxFSHideMenuBar_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSHideMenuBar.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If _isMenuHidden Then
                StickyHideMenuBar(False)
            Else
                StickyHideMenuBar(True)
            End If
        End If
    End Sub
    Private Sub PictureBoxFSHideMenuBar_MouseEnter(sender As Object, e As System.EventArgs) Handles PictureBoxFSHideMenuBar.MouseEnter
        PictureBoxFSHideMenuBar.Image = _collapse_light
    End Sub
    Private Sub PictureBoxFSHideMenuBar_MouseLeave(sender As Object, e As System.EventArgs) Handles PictureBoxFSHideMenuBar.MouseLeave
        PictureBoxFSHideMenuBar.Image = _collapse_normal
    End Sub
    Private Sub PictureBoxFSHideMenuBar_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSHideMenuBar.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            PictureBoxFSHideMenuBar.Image = _collapse_dark
        End If
    End Sub
    Private Sub PictureBoxFSHideMenuBar_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxFSHideMenuBar.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            PictureBoxFSHideMenuBar.Image = _collapse_normal
        End If
    End Sub
    ''' <summary>
    ''' Only changes the layout and never the sticky flag. Collapsed, the menu panel is 1 pixel high
    ''' and the hidden-menu strip is brought in front to catch hover and click. Expanded, the strip
    ''' goes behind and the saved height comes back.
    ''' </summary>
    Private Sub TemporarilyHideMenuBar(enabled As Boolean)
        If enabled Then
            PanelHiddenMenu.BringToFront()
            PanelMenu.Height = 1
        Else
            PanelHiddenMenu.SendToBack()
            PanelMenu.Height = _normalPanelMenuHeight
        End If
    End Sub
    Private Sub StickyHideMenuBar(enabled As Boolean)
        ' Hiding is only allowed in borderless full screen. In a sizable window a True request
        ' behaves exactly like False, and the bar is shown.
        Dim enable_me As Boolean = enabled And Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' These use reference comparison against the current image set to record whether the
        ' button was showing its pressed or hover image before the set is swapped.
        Dim wasDark As Boolean = PictureBoxFSHideMenuBar.Image Is _collapse_dark
        Dim wasLight As Boolean = PictureBoxFSHideMenuBar.Image Is _collapse_light
        If enable_me Then
            _isMenuHidden = True
            _collapse_normal = My.Resources.FS_Collapse_DN
            _collapse_light = My.Resources.FS_Collapse_light_DN
            _collapse_dark = My.Resources.FS_Collapse_dark_DN
            HideMenuBarToolStripMenuItem.Text = "S&how Menu Bar"
            HideMenuBarToolStripMenuItem.Image = My.Resources.FS_Collapse_DN
            PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse_DN
        Else
            _isMenuHidden = False
            _collapse_normal = My.Resources.FS_Collapse
            _collapse_light = My.Resources.FS_Collapse_light
            _collapse_dark = My.Resources.FS_Collapse_dark
            HideMenuBarToolStripMenuItem.Text = "&Hide Menu Bar"
            HideMenuBarToolStripMenuItem.Image = My.Resources.FS_Collapse
            PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse
        End If
        ' Puts back the same visual state from the new set. For example, if the pointer was
        ' hovering (light) when the bar was hidden, the button now shows FS_Collapse_light_DN and
        ' not the plain image set above.
        If wasDark Then
            PictureBoxFSHideMenuBar.Image = _collapse_dark
        ElseIf wasLight Then
            PictureBoxFSHideMenuBar.Image = _collapse_light
        Else
            PictureBoxFSHideMenuBar.Image = _collapse_normal
        End If
        ' The actual collapse or expand is done last, after the flag and images agree with
        ' enable_me.
        TemporarilyHideMenuBar(enable_me)
    End Sub
    ''' <summary>
    ''' Switches between windowed and full screen. The menu bar is first forced to be shown and
    ''' un-sticky, while the border style still reflects the old mode, so each mode starts with a
    ''' visible bar.
    ''' </summary>
    Private Sub FullScreen(enabled As Boolean)
        StickyHideMenuBar(False)
        If enabled Then
            ' Moves the full screen button 70 px further left than in windowed mode, making room
            ' for the minimize, collapse, separator and exit controls that appear to its right.
            PictureBoxFullScreen.Left = MenuStripTop.Width - _locationFullScreen - 70
            PictureBoxButtonSeparator.Visible = True
            ' Saved before the state is forced to Maximized, so exiting can restore, for example,
            ' a window that was Normal.
            _lastWindowState = Me.WindowState
            ' The form is hidden while the border is removed and shown again once maximized, so
            ' the user does not see the intermediate sizes.
            Me.Hide()
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            ' Passing through Normal first makes the Maximized assignment take effect even when
            ' the window was already maximized, so it maximizes again with the new borderless
            ' frame.
            Me.WindowState = FormWindowState.Normal
            Me.WindowState = FormWindowState.Maximized
            Me.Show()
            FullScreenToolStripMenuItem.Text = "Exit &Full Screen"
            HideMenuBarToolStripMenuItem.Text = "&Hide Menu Bar"
            HideMenuBarToolStripMenuItem.Image = My.Resources.FS_Collapse
            PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse
            HideMenuBarToolStripMenuItem.Enabled = True
            PictureBoxFSExitRDTabs.Enabled = True
            PictureBoxFSExitRDTabs.Visible = True
            PictureBoxFSExitRDTabs.BringToFront()
            PictureBoxFSMinimize.Enabled = True
            PictureBoxFSMinimize.Visible = True
            PictureBoxFSMinimize.BringToFront()
            PictureBoxFSHideMenuBar.Enabled = True
            PictureBoxFSHideMenuBar.Visible = True
            PictureBoxFSHideMenuBar.BringToFront()
            PictureBoxButtonSeparator.Enabled = True
            PictureBoxButtonSeparator.Visible = True
            PictureBoxButtonSeparator.BringToFront()
            ' Applied after the border is None, because StickyHideMenuBar only hides in borderless
            ' mode.
            If My.Settings.FullScreenHideMenuBar Then
                StickyHideMenuBar(True)
            End If
        Else
            PictureBoxFullScreen.Left = MenuStripTop.Width - _locationFullScreen
            PictureBoxButtonSeparator.Visible = False
            PanelMenu.Visible = True
            PanelMenu.Enabled = True
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            ' The border is made sizable again before the saved state is restored, so the window
            ' is restored with its normal frame.
            Me.WindowState = _lastWindowState
            FullScreenToolStripMenuItem.Text = "&Full Screen"
            HideMenuBarToolStripMenuItem.Text = "&Hide Menu Bar"
            HideMenuBarToolStripMenuItem.Image = My.Resources.FS_Collapse
            PictureBoxFSHideMenuBar.Image = My.Resources.FS_Collapse
            ' Hiding the menu bar only makes sense in full screen, so the menu command is disabled
            ' in windowed mode.
            HideMenuBarToolStripMenuItem.Enabled = False
            PictureBoxFSExitRDTabs.Enabled = False
            PictureBoxFSExitRDTabs.Visible = False
            PictureBoxFSExitRDTabs.SendToBack()
            PictureBoxFSMinimize.Enabled = False
            PictureBoxFSMinimize.Visible = False
            PictureBoxFSMinimize.SendToBack()
            PictureBoxFSHideMenuBar.Enabled = False
            PictureBoxFSHideMenuBar.Visible = False
            PictureBoxFSHideMenuBar.SendToBack()
            PictureBoxButtonSeparator.Enabled = False
            PictureBoxButtonSeparator.Visible = False
            PictureBoxButtonSeparator.SendToBack()
        End If
    End Sub
    ''' <summary>
    ''' Passes a wheel event at screen point p down to the splitter and returns its answer on
    ''' whether it handled it.
    ''' </summary>
    Public Function InformMouseWheel(delta As Integer, p As Point) As Boolean
        Return PageGroupSplitter1.InformMouseWheel(delta, p)
    End Function
    Private Sub ManageFavoritesHandler_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Favorites management is owned by the main form; this copied menu only forwards to it.
        My.Application.MainFormReference.ManageFavoritesHandler_Click(sender, e)
    End Sub
    Private Sub FolderHandler_Launch(sender As Object, e As RDPFavorites.EventArgsLaunchFolder)
        My.Application.MainFormReference.FolderHandler_Launch(sender, e)
        ' After the main form launches the folder or favorite, focus goes back to this window's
        ' top tab content, not the menu.
        PageGroupSplitter1.SetFocusFromTopControl()
    End Sub
    Private Sub FavoriteHandler_Launch(sender As Object, e As RDPFavorites.EventArgsLaunchFavorite)
        My.Application.MainFormReference.FavoriteHandler_Launch(sender, e)
        PageGroupSplitter1.SetFocusFromTopControl()
    End Sub
    Private Sub FavoriteHandler_Context(ByVal sender As Object, ByVal e As RDPFavorites.EventArgsLaunchFavorite)
        ' When a favorite's context menu is opened from the keyboard, the menu strip and the
        ' Favorites item are selected again so keyboard navigation can continue in the menu.
        If e.InvokedByKeyboard Then
            MenuStripTop.Focus()
            MenuStripTop.Select()
            FavoritesToolStripMenuItem.Select()
        End If
        ' Repaints the panes, which a closing context menu may have overdrawn.
        PageGroupSplitter1.Refresh()
    End Sub
    Private Sub FolderHandler_Context(ByVal sender As Object, ByVal e As RDPFavorites.EventArgsLaunchFolder)
        If e.InvokedByKeyboard Then
            MenuStripTop.Focus()
            MenuStripTop.Select()
            FavoritesToolStripMenuItem.Select()
        End If
        PageGroupSplitter1.Refresh()
    End Sub
    Private Sub MenuStripTop_MenuActivate(sender As Object, e As EventArgs) Handles MenuStripTop.MenuActivate
        ' Rebuilding on menu activation keeps the copy current without the main form having to
        ' know about each floating window.
        RebuildFavoritesMenu()
    End Sub
    Private Sub RebuildFavoritesMenu()
        ' Rebuilds only when the main form has rebuilt its Favorites menu since this copy was
        ' made. For example, if the copy is stamped 10:00 and the main form's stamp is 10:05, it
        ' rebuilds; when the stamps are equal, it keeps the current items.
        If _lastFavoritesRebuild < My.Application.MainFormReference.LastFavoritesRebuild Then
            ' Handlers on the old copied items are removed before they are cleared, so discarded
            ' items are not left with handlers attached to this form.
            My.Application.MainFormReference.RecurseRemoveFavoriteHandler(FavoritesToolStripMenuItem)
            FavoritesToolStripMenuItem.DropDownItems.Clear()
            FavoritesToolStripMenuItem.DropDownItems.Add(itemManageFavorites)
            Dim item_it As Object
            ' Items are cloned and not moved, because a ToolStripItem can only have one owner, and
            ' adding the main form's item here would take it out of the main form's menu.
            For Each item_it In My.Application.MainFormReference.FavoritesToolStripMenuItem.DropDownItems
                AddNextFavoriteFolder(item_it, FavoritesToolStripMenuItem)
            Next item_it
            ' Stores the main form's stamp, not the current time, so a later rebuild on the main
            ' form is always seen as newer.
            _lastFavoritesRebuild = My.Application.MainFormReference.LastFavoritesRebuild
        End If
    End Sub
    ''' <summary>
    ''' Deep-copies one favorites menu node into dest and wires up this form's handlers. Favorites
    ''' are rebuilt from their properties, folders are rebuilt from their folder path and name with
    ''' their children copied recursively, and separators are recreated. Any other item type,
    ''' including derived types, since the checks compare exact types, is skipped.
    ''' </summary>
    Private Sub AddNextFavoriteFolder(source As Object, dest As System.Windows.Forms.ToolStripMenuItem)
        If source.GetType Is GetType(RDPFavorites.ToolStripMenuItem_Favorite) Then
            Dim tsmitem As RDPFavorites.ToolStripMenuItem_Favorite = CType(source, RDPFavorites.ToolStripMenuItem_Favorite)
            Dim tsmitem_New As New RDPFavorites.ToolStripMenuItem_Favorite(tsmitem.FavoriteProperties)
            ' The name and text are copied separately from the properties so the copy shows the
            ' same caption and icon as the source item.
            tsmitem_New.Name = tsmitem.Name
            tsmitem_New.Text = tsmitem.Text
            tsmitem_New.Image = tsmitem.Image
            dest.DropDownItems.Add(tsmitem_New)
            AddHandler tsmitem_New.Click_LaunchFavorite, AddressOf FavoriteHandler_Launch
            AddHandler tsmitem_New.Click_ContextMenuOpened, AddressOf FavoriteHandler_Context
            tsmitem = Nothing
        ElseIf source.GetType Is GetType(RDPFavorites.ToolStripMenuItem_Folder) Then
            Dim tsmitem As RDPFavorites.ToolStripMenuItem_Folder = CType(source, RDPFavorites.ToolStripMenuItem_Folder)
            ' The new folder is added to dest before its children are copied into it, so the
            ' recursion builds the tree top-down in the source order.
            Dim tsmitem_New As New RDPFavorites.ToolStripMenuItem_Folder(tsmitem.EncodedFolderPath, tsmitem.Name)
            tsmitem_New.Text = tsmitem.Text
            tsmitem_New.Image = tsmitem.Image
            dest.DropDownItems.Add(tsmitem_New)
            AddHandler tsmitem_New.Click_LaunchFolder, AddressOf FolderHandler_Launch
            AddHandler tsmitem_New.Click_ContextMenuOpened, AddressOf FolderHandler_Context
            Dim item_it As Object
            For Each item_it In CType(source, RDPFavorites.ToolStripMenuItem_Folder).DropDownItems
                AddNextFavoriteFolder(item_it, tsmitem_New)
            Next item_it
            tsmitem = Nothing
        ElseIf source.GetType Is GetType(ToolStripSeparator) Then
            dest.DropDownItems.Add(New ToolStripSeparator)
        End If
    End Sub


End Class
