Imports System.ComponentModel
Imports System.Runtime.InteropServices

Public Class FloatingTab
    Public Const WM_SYSCOMMAND As Integer = &H112
    Public Const MF_SEPARATOR As Integer = &H800
    Public Const MF_BYPOSITION As Integer = &H400
    Public Const MF_STRING As Integer = &H0
    Public Const NEWMENU_Dock As Integer = 1069

    <DllImport("user32.dll", EntryPoint:="GetSystemMenu")> _
    Private Shared Function GetSystemMenu(ByVal hWnd As IntPtr, ByVal bRevert As Boolean) As IntPtr
    End Function
    Private Declare Auto Function InsertMenu Lib "user32.dll" (ByVal hMenu As IntPtr, ByVal uPosition As Integer, ByVal uFlags As Integer, ByVal uIDNewItem As Integer, ByVal lpNewItem As String) As Boolean
    <DllImport("user32.dll", EntryPoint:="GetMenuItemCount")> _
    Private Shared Function GetMenuItemCount(ByVal hMenu As IntPtr) As Integer
    End Function

#Region "Global variables"
    Dim _curPage As NorveTec.TabPanel.Page = Nothing
    Dim _forceClose As Boolean = False
    Dim _docking As Boolean = False
    Dim _isClosing As Boolean = False
#End Region

    Public Event TabClosing(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs)
    Public Event TabClosed(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs)
    Public Event DockFloatingTab(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SetFocusToThisPage(ByVal sender As Object, ByVal e As EventArgs)

    Sub New()
        InitializeComponent()

        ' Decimal.ToInt32 truncates and throws OverflowException outside Int32 range.
        Me.Width = Decimal.ToInt32(My.Settings.DetachedTabDefaultWidth)
        Me.Height = Decimal.ToInt32(My.Settings.DetachedTabDefaultHeight)

    End Sub

    Private Sub FloatingTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim hMenu As IntPtr
        Dim iMenuIndex As Integer
        Dim iMenuItemCount As Integer
        hMenu = GetSystemMenu(Me.Handle, False)

        If hMenu <> IntPtr.Zero Then
            iMenuItemCount = GetMenuItemCount(hMenu) ' get the number of the menu items

            ' Insert two positions before the end; menus with two or fewer items, or a failed
            ' count of -1, get no dock item.
            If iMenuItemCount > 2 Then
                iMenuIndex = iMenuItemCount - 2
                ' add item command to the template menu
                InsertMenu(hMenu, iMenuIndex, MF_BYPOSITION, NEWMENU_Dock, "&Dock to Main RD Tabs Window")
                ' Inserted at the same index after the dock item, so it ends up directly above it;
                ' with 7 items both use index 5 and the dock item moves to 6.
                InsertMenu(hMenu, iMenuIndex, MF_BYPOSITION + MF_SEPARATOR, 0, "")
            End If

        End If

    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        If m.Msg = WM_SYSCOMMAND Then

            ' WParam carries the command ID; the message still goes to MyBase.WndProc below.
            If m.WParam.ToInt32() = NEWMENU_Dock Then
                ' dock
                RaiseEvent DockFloatingTab(Me, EventArgs.Empty)
            End If

        End If

        ' pass rest of the system messages to original window procedure
        If Not Me.IsDisposed Then MyBase.WndProc(m) ' docking closed the window; Mono's handling reads its handle
    End Sub

    'Setup new floating tabs
    Public Sub SetPage(ByVal tab As NorveTec.TabPanel.Page)
        'Close previous tab if it is available
        CloseInnerPage()

        ' Cleared so a later user close of this window raises TabClosing again and can be
        ' cancelled.
        _forceClose = False


        ' Must be set before the caption update at the end, which reads _curPage.
        _curPage = tab

        Me.Controls.Add(tab)

        ' Keep this list matched with the RemoveHandler calls in RemoveInnerPage.
        AddHandler tab.Closing, AddressOf curPage_Closing
        AddHandler tab.Closed, AddressOf curPage_closed
        AddHandler tab.FocusToThisPage, AddressOf curPage_FocusToThisPage
        AddHandler tab.RedrawTabPanel, AddressOf curPage_RedrawTabPanel
        AddHandler tab.RequestAppWindowSize, AddressOf curPage_RequestAppWindowSize

        'set it to occupy the whole screen
        tab.Dock = DockStyle.Fill

        'The terminal layout sometimes is not synced when moving between floating tab and tab panel
        _curPage.TerminalVisibility = True

        'update the form caption
        curPage_RedrawTabPanel(Me, EventArgs.Empty)
    End Sub

    'Get an NorveTec.TabPanel.Page object from this floating tab
    Public Function GetPage() As NorveTec.TabPanel.Page
        Return _curPage
    End Function

    'Close the page
    Private Sub CloseInnerPage()
        If (_curPage IsNot Nothing) Then
            _curPage.Close(False, True)
            RemoveInnerPage()
        End If
    End Sub

    'Remove the page
    Private Sub RemoveInnerPage()
        If _curPage IsNot Nothing Then
            RemoveHandler _curPage.Closing, AddressOf curPage_Closing
            RemoveHandler _curPage.Closed, AddressOf curPage_closed
            RemoveHandler _curPage.FocusToThisPage, AddressOf curPage_FocusToThisPage
            RemoveHandler _curPage.RedrawTabPanel, AddressOf curPage_RedrawTabPanel
            RemoveHandler _curPage.RequestAppWindowSize, AddressOf curPage_RequestAppWindowSize
        End If

        _curPage = Nothing
        ' Clear removes controls without disposing them, so a removed page can be hosted
        ' elsewhere.
        Me.Controls.Clear()
    End Sub

    'Close the window with DOCKING = true
    Public Sub CloseWindowForDocking()
        ' Flags first so OnClosing skips TabClosing; the page is removed first so OnClosed neither
        ' closes it nor passes it to TabClosed.
        _forceClose = True
        _docking = True
        RemoveInnerPage()
        Me.Close()
    End Sub


    ''' <summary>
    ''' Size of the tab panel page area and outer tab panel - FOR FLOATING TABS, ALWAYS = size of inner region (working area) of the floating window
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub curPage_RequestAppWindowSize(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_RequestAppWindowSize)
        ' The floating window has no surrounding tab panel, so the outer size is zero.
        e.AppWindowSize = Me.GetPage.Size
        e.OuterTabPanelSize = New Size(0, 0)
    End Sub

    'Re-raise the SetFocusToThisPage event
    Private Sub curPage_FocusToThisPage(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent SetFocusToThisPage(sender, e)
    End Sub

    'Update the caption
    Private Sub curPage_RedrawTabPanel(ByVal sender As Object, ByVal e As EventArgs)
        Me.Text = _curPage.Name & " - RD Tabs"
    End Sub

    'Focus to this subform
    Public Sub FocusToThisPage()
        Me.Focus()
        _curPage.Focus()
    End Sub

    Private Sub curPage_Closing(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs)
        Me.Close()
    End Sub

    Private Sub curPage_closed(ByVal sender As Object, ByVal e As NorveTec.TabPanel.TabCloseDetachEventArgs)
        ' Set in OnClosing, so Closed events raised while this window is already closing do not
        ' call Close again.
        If _isClosing = True Then Exit Sub

        ' The page is already closed, so the window closes without TabClosing and OnClosed only
        ' detaches it.
        _forceClose = True
        Me.Close()
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        _isClosing = True

        If _forceClose = False Then

            Dim arg As New NorveTec.TabPanel.TabCloseDetachEventArgs(_curPage, False)

            RaiseEvent TabClosing(Me, arg)

            ' _forceClose has precedence over arg.Cancel
            If arg.Cancel = True Then
                e.Cancel = True
            End If
        End If

        MyBase.OnClosing(e)
        If e.Cancel = True Then _isClosing = False

    End Sub

    Protected Overrides Sub OnClosed(ByVal e As System.EventArgs)
        Dim arg As NorveTec.TabPanel.TabCloseDetachEventArgs

        If _forceClose = True Then
            arg = New NorveTec.TabPanel.TabCloseDetachEventArgs(_curPage, True)
        Else
            arg = New NorveTec.TabPanel.TabCloseDetachEventArgs(_curPage, False)
        End If

        RaiseEvent TabClosed(Me, arg)

        ' A user close also closes the page; a forced close only detaches it, since it was docked
        ' or has closed itself.
        If _forceClose = False Then
            CloseInnerPage()
        Else
            RemoveInnerPage()
        End If

        MyBase.OnClosed(e)
    End Sub

End Class
