' Manages the remote desktop tabs shown in the main tab pane, in floating tab panels and in single
' floating tab windows. CreateTab builds each Page around an RDPControl, which is either taken
' from a recycling queue or newly constructed. It counts the page in My.Application.TabCount and
' _openPages and, unless asked to leave it unbound, places it in a PageGroup. When a tab closes,
' the EnqueueTab handler returns its control to the queue and uncounts the page. Events from the
' splitter, floating panels, floating tabs and each RDPControl all come back into this class,
' which answers them from My.Settings. The private pActivePage setter is the only place the active
' page changes, and it re-announces that page's connection menu.
Option Explicit On
Option Strict On
Public Class RDTabPanelManager

#Region "Constructor Stuff/All Tab Panel Stuff"
    ''' <summary>
    ''' Controls from closed tabs wait here for reuse. They keep the event handlers attached when
    ''' they were first built, and GetEmptyRDPControl hands them out before it constructs any new
    ''' control.
    ''' </summary>
    Private _tabCache As New System.Collections.Generic.Queue(Of RDPControl.RDPControl)
    ''' <summary>
    ''' Backing field for the active page. It is written only through the pActivePage setter, so
    ''' every change also re-announces the page's connection menu.
    ''' </summary>
    Private _activePage As NorveTec.TabPanel.Page = Nothing
    ''' <summary>
    ''' Because this is declared WithEvents, assigning it in the constructor connects every method
    ''' below that carries a Handles PageGroupSplitter1 clause. Assigning another instance would
    ''' move all of those handlers to the new one.
    ''' </summary>
    Friend WithEvents PageGroupSplitter1 As NorveTec.TabPanel.PageGroupSplitter
    Private _frozenActivePage As NorveTec.TabPanel.Page = Nothing
    Private _softLimitWarn As Boolean = True
    ''' <summary>
    ''' Holds every page CreateTab has counted, whether bound or unbound, docked or floating. Pages
    ''' leave this list only through the EnqueueTab handler, and NumberOfOpenTabs reports its Count.
    ''' </summary>
    Private _openPages As New List(Of NorveTec.TabPanel.Page)
    ''' <summary>
    ''' Floating panels are kept here so that refreshes, option updates and connection-menu changes
    ''' can reach them. RemoveFloatingTabPanel takes an entry out when its form closes.
    ''' </summary>
    Private _floatingPanels As New List(Of FloatingPanel)
    ''' <summary>
    ''' Floating tab windows are kept in creation order, and MoveToNextFloatingTab and
    ''' MoveToPreviousFloatingTab cycle through them by index.
    ''' </summary>
    Private _floatingTabs As New List(Of FloatingTab)
    ''' <summary>
    ''' Points to the floating tab window that was activated last. Deactivate does not clear it, so
    ''' ToggleDetachedDocked can still return to that window later.
    ''' </summary>
    Private _activeFloatingTab As FloatingTab = Nothing
    Private _floatedTabsAreActive As Boolean = False
    Private _lastCreatedPage As NorveTec.TabPanel.Page = Nothing
    ''' <summary>
    ''' True only while CloseAllTabs is running. During that time the per-tab close handlers skip
    ''' their confirmation dialog.
    ''' </summary>
    Private _closingAllTabs As Boolean = False
    Private _isThisPanelActivated As Boolean = False
    ''' <summary>
    ''' Makes sure the gateway warning dialog appears at most once for each instance of this
    ''' manager.
    ''' </summary>
    Private _hasTSGatewayWarningHappened As Boolean = False

    Public Sub New()
        InitializeComponent()

        ' The splitter is built here in code with options read from My.Settings, so the side of
        ' the new-tab button is fixed when the splitter is constructed.
        Dim tpgo As New NorveTec.TabPanel.PageGroupOptions()
        tpgo.UseNewTabButtonOnLeft = My.Settings.UseLeftNewTabButton

        PageGroupSplitter1 = New NorveTec.TabPanel.PageGroupSplitter(tpgo)

        ' Dock Fill makes the splitter track this control's size; the Location and Size set below
        ' only apply until layout runs.
        Me.PageGroupSplitter1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PageGroupSplitter1.Location = New System.Drawing.Point(0, 0)
        Me.PageGroupSplitter1.Name = "PageGroupSplitter1"
        Me.PageGroupSplitter1.Size = New System.Drawing.Size(356, 284)
        Me.PageGroupSplitter1.TabIndex = 0

        Me.Controls.Add(Me.PageGroupSplitter1)

        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Adds a tab only when the root splitter's Panel1 is itself a PageGroup. Once the root has
    ''' been split, Panel1 holds a nested splitter and nothing happens. The GetType comparison is
    ''' exact, so a subclass of PageGroup would not match either.
    ''' </summary>
    Public Sub CreateTabAtRoot()
        If Me.DesignMode Then Exit Sub

        If Me.PageGroupSplitter1.GetPanel1().GetType Is GetType(NorveTec.TabPanel.PageGroup) Then
            PageGroupSplitter1_AddTabRequested(Me.PageGroupSplitter1.GetPanel1, EventArgs.Empty)
        End If
    End Sub

    Public Event RepopulateMRUList(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ConnectionMenuChanged(ByVal sender As Object, ByVal e As RDPControl.RDPControlEventArgs_ConnectionMenuChanged)
    Public Event UpdateFavoritesMenu(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Creates a tab that opens straight into its own floating window. With connectNow set, it
    ''' connects only after the window holds the page.
    ''' </summary>
    Public Function CreateNewFloatingTab(Optional ByVal prop As RDPProp.RDPConnectionProperties = Nothing, Optional ByVal connectNow As Boolean = False, Optional ByVal isTabConsideredNew As Boolean = True) As NorveTec.TabPanel.Page
        'This function will create a totally new page (assuming the maximum number of tabs is not greater than the current tab count)
        If prop Is Nothing Then
            ' Without properties, the detach handler builds its own tab with the default
            ' connection. Whatever that creates, this call still returns Nothing.
            PageGroupSplitter1_DetachTabRequested(Me, New NorveTec.TabPanel.TabCloseDetachEventArgs(Nothing, False))
            Return Nothing
        Else
            ' The tab is created unbound and not yet connected, because it is about to be handed
            ' to a FloatingTab instead of a PageGroup.
            Dim newPage As NorveTec.TabPanel.Page = Me.CreateTab(Nothing, False, prop, False, True, isTabConsideredNew)
            ' If CreateTab returned Nothing, the detach handler receives no page and tries to
            ' create a default tab of its own. That attempt passes through the same MaxTabCount
            ' check.
            PageGroupSplitter1_DetachTabRequested(Me, New NorveTec.TabPanel.TabCloseDetachEventArgs(newPage, False))
            If connectNow AndAlso newPage IsNot Nothing Then newPage.RDPRef.CallConnect()
            Return newPage
        End If
    End Function

    ''' <summary>
    ''' Resolves the target PageGroup in this order: the pg argument, then the first group when
    ''' useFirstPageGroup is set, then the active page's group, then the first group. It builds a
    ''' Page around a prepared RDPControl, counts it, and either returns it unbound or places it and
    ''' gives it focus. It returns Nothing when the tab limit is reached, when no group can be found
    ''' for a bound tab, or when no control is obtained.
    ''' </summary>
    Public Function CreateTab(Optional ByVal pg As NorveTec.TabPanel.PageGroup = Nothing, Optional ByVal useFirstPageGroup As Boolean = False, Optional ByVal defaultProperties As RDPProp.RDPConnectionProperties = Nothing, Optional ByVal connectNow As Boolean = False, Optional ByVal leaveTabUnbound As Boolean = False, Optional ByVal isTabConsideredNew As Boolean = True) As NorveTec.TabPanel.Page
        ' Each step appends a line here. If anything throws, the catch wraps the original
        ' exception with this trail, so the message shows how far the method got.
        Dim sb As New Text.StringBuilder()
        Try
            sb.AppendLine("RDTabPanelManager.CreateTab: Entering method - checking MaxTabCount.")
            ' The check uses greater-or-equal. For example, with MaxTabCount 20 and TabCount 20,
            ' no tab is created and Nothing is returned before any control is taken from the
            ' cache.
            If My.Application.TabCount >= My.Application.MaxTabCount Then
                sb.AppendLine("RDTabPanelManager.CreateTab: Current tab count exceeds MaxTabCount - exiting.")
                Return Nothing
            End If

            sb.AppendLine("RDTabPanelManager.CreateTab: Checking if tab should be left unbound.")
            If leaveTabUnbound = False Then
                sb.AppendLine("RDTabPanelManager.CreateTab: Tab should not be left unbound.")
                If pg Is Nothing Then 'If the tab group (an administrative control that tracks where in the tab pane the individual tabs are) is not provided, then we will see if we are supposed to use the first one. 
                    sb.AppendLine("RDTabPanelManager.CreateTab: No pagegroup specified.")
                    If useFirstPageGroup Then
                        sb.AppendLine("RDTabPanelManager.CreateTab: Using first pagegroup.")
                        pg = Me.FindFirstPageGroup()
                    Else 'If we are not supposed to use the first one, then ee see if there is an active page in which we can pull the one from the active page.
                        If Me.pActivePage IsNot Nothing Then
                            sb.AppendLine("RDTabPanelManager.CreateTab: Using active page's parent pagegroup.")
                            pg = Me.pActivePage.MyParentPageGroup
                        Else
                            sb.AppendLine("RDTabPanelManager.CreateTab: Attempted to use active page's pagegroup, but there is currently no active page - defaulting to first pagegroup.")
                            pg = Me.FindFirstPageGroup()
                        End If
                    End If
                Else
                    sb.AppendLine("RDTabPanelManager.CreateTab: A pagegroup was specified in arguments.")
                End If
                ' This is reached when the fallback group search down the root splitter's Panel1
                ' chain finds no PageGroup. A bound tab then cannot be placed, so the method stops
                ' before it counts anything.
                If pg Is Nothing Then
                    sb.AppendLine("RDTabPanelManager.CreateTab: No pagegroup was specified or found - exiting.")
                    Return Nothing
                End If
            Else
                sb.AppendLine("RDTabPanelManager.CreateTab: Tab will be left unbound.")
            End If


            sb.AppendLine("RDTabPanelManager.CreateTab: Initializing new page.")
            Dim newPage As New NorveTec.TabPanel.Page("")

            sb.AppendLine("RDTabPanelManager.CreateTab: Initializing new RDP control.")
            ' Whether the control is cached or new, it comes back reset to defaultProperties, or
            ' to My.Settings.DefaultConnection when that argument is Nothing.
            Dim newRDPConn As RDPControl.RDPControl = Me.GetEmptyRDPControl(defaultProperties)

            sb.AppendLine("RDTabPanelManager.CreateTab: Checking if an RDP control was able to be initialized.")
            ' When no control comes back, nothing is counted or listed, and execution falls
            ' through to the final Return Nothing.
            If newRDPConn IsNot Nothing Then
                sb.AppendLine("RDTabPanelManager.CreateTab: Add RDP control to page.")
                newPage.Controls.Add(newRDPConn)

                sb.AppendLine("RDTabPanelManager.CreateTab: Set page RDP reference.")
                newPage.RDPRef = newRDPConn

                sb.AppendLine("RDTabPanelManager.CreateTab: Checking if tab is considered new.")
                ' Passing isTabConsideredNew as False marks the connection as not new on the
                ' control itself.
                If isTabConsideredNew = False Then
                    sb.AppendLine("RDTabPanelManager.CreateTab: Tab is NOT new.")
                    newPage.RDPRef.SetConnectionAsNotNew()
                Else
                    sb.AppendLine("RDTabPanelManager.CreateTab: Tab IS new.")
                End If

                sb.AppendLine("RDTabPanelManager.CreateTab: Raise titlebar change event.")
                ' The title is raised before the page is placed, so the tab shows its title as
                ' soon as it appears in a group or window.
                newPage.RDPRef.RaiseTitleBarChanged()

                sb.AppendLine("RDTabPanelManager.CreateTab: Set dock style to fill.")
                newRDPConn.Dock = DockStyle.Fill

                sb.AppendLine("RDTabPanelManager.CreateTab: Increment tab count.")
                ' The page is counted and listed before the unbound check. Unbound pages therefore
                ' count toward MaxTabCount too, and they are only uncounted through EnqueueTab.
                My.Application.TabCount += 1UI
                sb.AppendLine("RDTabPanelManager.CreateTab: Add reference to the open pages collection.")
                Me._openPages.Add(newPage)

                sb.AppendLine("RDTabPanelManager.CreateTab: Check if tab should be left unbound.")
                If leaveTabUnbound = True Then
                    sb.AppendLine("RDTabPanelManager.CreateTab: Tab is left unbound - returning.")
                    ' A tab asked to connect connects once the caller has placed it in its pane.
                    If connectNow Then
                        ' The handler variable is declared before the lambda is assigned, so the
                        ' lambda can name itself in RemoveHandler and detach after its first run.
                        Dim connectInPane As EventHandler = Nothing
                        connectInPane = Sub()
                                            RemoveHandler newPage.ParentChanged, connectInPane
                                            newRDPConn.CallConnect()
                                        End Sub
                        AddHandler newPage.ParentChanged, connectInPane
                    End If
                    Return newPage
                Else
                    sb.AppendLine("RDTabPanelManager.CreateTab: Tab is NOt left unbound.")
                End If

                ' Placement follows the NewTabsOnRight setting. For example, with pages A and B in
                ' the group and the setting off, the new page goes to index 0, giving the order
                ' new, A, B.
                If My.Settings.NewTabsOnRight Then
                    sb.AppendLine("RDTabPanelManager.CreateTab: Tab is being inserted on the RIGHT side of the tab pane.")
                    pg.AddPage(newPage, False)
                Else
                    sb.AppendLine("RDTabPanelManager.CreateTab: Tab is being inserted on the LEFT side of the tab pane.")
                    pg.InsertPage(0, newPage, False)
                End If

                sb.AppendLine("RDTabPanelManager.CreateTab: Raise ""set focus"" event.")
                ' Raising this event routes through the SetFocusToThisPage handlers, which make
                ' the new page the active page.
                newPage.RaiseSetFocusToMeEvent()

                sb.AppendLine("RDTabPanelManager.CreateTab: Checking if we connect immediately.")
                If connectNow Then
                    sb.AppendLine("RDTabPanelManager.CreateTab: Connect now.")
                    newRDPConn.CallConnect()
                Else
                    sb.AppendLine("RDTabPanelManager.CreateTab: Do not connect now.")
                End If
                Return newPage
            Else
                sb.AppendLine("RDTabPanelManager.CreateTab: RDP control is NULL.")
            End If
            sb.AppendLine("RDTabPanelManager.CreateTab: Method is finished.")

        Catch ex As Exception
            ' The original exception is kept as the inner exception, and the breadcrumb text
            ' becomes the message.
            Throw New Exception("-- Execution Breadcrumb (See Inner Exception for original error) --" & vbNewLine & sb.ToString, ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Prefers a cached control from _tabCache. Otherwise it builds a new one and attaches this
    ''' manager's handlers to it. Both paths end in InitRDPControl.
    ''' </summary>
    Private Function GetEmptyRDPControl(Optional ByVal alternateConnectionProperties As RDPProp.RDPConnectionProperties = Nothing) As RDPControl.RDPControl
        Dim RDPConn As RDPControl.RDPControl = Nothing

        ' Dequeued controls already carry their handlers from when they were first built, so
        ' adding them again here would make each event run twice.
        If Me._tabCache.Count > 0 Then
            RDPConn = Me._tabCache.Dequeue
        ElseIf My.Application.RDPVersion = RDPProp.Enums.RDPVersionType.Unknown Then
            RDPConn = New RDPControl.RDPControl()
            My.Application.RDPVersion = RDPConn.RDPVersion
            My.Application.RDPVersionString = RDPConn.RDPVersionString
            Me.AddRDPControlHandlers(RDPConn)
        Else
            ' Later controls are constructed with the version that is already known, instead of
            ' detecting it again.
            RDPConn = New RDPControl.RDPControl(False, My.Application.RDPVersion)
            Me.AddRDPControlHandlers(RDPConn)
        End If
        If alternateConnectionProperties Is Nothing Then
            Me.InitRDPControl(RDPConn, My.Settings.DefaultConnection)
        Else
            Me.InitRDPControl(RDPConn, alternateConnectionProperties)
        End If
        Return RDPConn
    End Function

    ''' <summary>
    ''' Resets the control to the given properties and reapplies InlineAutoComplete. This is how
    ''' cached controls pick up a setting changed while they sat in the queue, since
    ''' UpdateOptionsOnAllTabs only walks open pages.
    ''' </summary>
    Private Sub InitRDPControl(ByVal RDPConn As RDPControl.RDPControl, ByVal initialConnectionProperties As RDPProp.RDPConnectionProperties)
        RDPConn.Reset(My.Settings.DisplayNameNewConnection, initialConnectionProperties)
        RDPConn.InlineAutoComplete = My.Settings.InlineAutocomplete
    End Sub

    ''' <summary>
    ''' Called exactly once per control, when GetEmptyRDPControl constructs it. Enqueueing does not
    ''' remove these handlers, so a control keeps them across reuse.
    ''' </summary>
    Private Sub AddRDPControlHandlers(ByVal RDPConn As RDPControl.RDPControl)
        AddHandler RDPConn.RequestTitleBarStyles, AddressOf Me.RDPConn_RequestTitleBarStyles
        AddHandler RDPConn.AddToMRUServers, AddressOf Me.RDPConn_AddToMRUServers
        AddHandler RDPConn.RequestCurrentMRUList, AddressOf Me.RDPConn_RequestCurrentMRUList
        AddHandler RDPConn.BadConnection, AddressOf Me.RDPConn_BadConnection
        AddHandler RDPConn.SaveToFavoritesClicked, AddressOf Me.RDPConn_SaveToFavoritesClicked
        AddHandler RDPConn.ScreenCaptureClicked, AddressOf Me.RDPConn_ScreenCaptureClicked
        AddHandler RDPConn.ScreenRegionCaptureClicked, AddressOf Me.RDPConn_ScreenRegionCaptureClicked
        AddHandler RDPConn.ConnectionMenuChanged, AddressOf Me.RDPConn_ConnectionMenuChanged
        AddHandler RDPConn.RequestMiscApplicationSettings, AddressOf Me.RDPConn_RequestMiscApplicationSettings
        AddHandler RDPConn.DoIHaveInputFocus, AddressOf Me.RDPConn_DoIHaveInputFocus
        AddHandler RDPConn.TSGatewayDisableWarning, AddressOf Me.RDPConn_TSGatewayDisableWarning
    End Sub


    ''' <summary>
    ''' Only the flag is cleared here. _activeFloatingTab keeps pointing to the window so that later
    ''' toggling can go back to it.
    ''' </summary>
    Private Sub FloatingTab_Deactivate(sender As Object, e As EventArgs)
        Me._floatedTabsAreActive = False
    End Sub

    Private Sub FloatingTab_Activated(sender As Object, e As EventArgs)
        ' The exact type check means only a FloatingTab itself, not a subclass, becomes the active
        ' floating tab.
        If sender.GetType Is GetType(FloatingTab) Then
            Me._activeFloatingTab = CType(sender, FloatingTab)
            Me._floatedTabsAreActive = True
        End If
    End Sub

    ''' <summary>
    ''' Returns a floating tab's page to the first docked PageGroup, using the same close, re-add
    ''' and unclose order as detaching. It then raises focus so the page becomes active again.
    ''' </summary>
    Private Sub FloatingTab_DockFloatingTab(sender As Object, e As EventArgs)
        'Carry out base page closing tasks but don't tell the base parent 
        If sender Is Nothing Then Exit Sub
        If sender.GetType Is GetType(FloatingTab) Then
            Dim p As NorveTec.TabPanel.Page = CType(sender, FloatingTab).GetPage
            If p Is Nothing = False Then
                p.Close(False, False)
                Me.FindFirstPageGroup.AddPage(p, False)
                p.UnClosePage()
                p.RaiseSetFocusToMeEvent()
            End If
        End If
    End Sub

    Private Sub FloatingTab_TabClosing(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs)
        ' Because AndAlso short-circuits, the dialog is shown only when all earlier conditions
        ' hold: not closing all tabs, the warning setting is on, and the page has a connected
        ' control. Answering No cancels the close.
        If Not Me._closingAllTabs AndAlso My.Settings.WarnClosingTab AndAlso e.ThisPage IsNot Nothing AndAlso e.ThisPage.RDPRef IsNot Nothing AndAlso e.ThisPage.RDPRef.IsConnected AndAlso MessageBox.Show("This tab is currently connected to a remote computer.  Are you sure you want to disconnect from the active session and close this tab?", "Closing Tab: Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub FloatingTab_TabClosed(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs)
        ' With this in effect, an error in any step moves on to the next statement, so the handler
        ' removals below still run.
        On Error Resume Next
        Me._floatedTabsAreActive = False
        If sender.GetType Is GetType(FloatingTab) Then
            Me._floatingTabs.Remove(DirectCast(sender, FloatingTab))
            ' DoNotEnqueueTab lets the raiser keep this page's control out of the cache. Otherwise
            ' the control is recycled and the page is uncounted exactly as for a docked tab.
            If e.ThisPage IsNot Nothing AndAlso e.DoNotEnqueueTab = False Then
                Me.PageGroupSplitter1_EnqueueTab(sender, e)
            End If
            ' Every handler added in PageGroupSplitter1_DetachTabRequested is removed here, so the
            ' closed window's events no longer reach this manager.
            RemoveHandler DirectCast(sender, FloatingTab).Activated, AddressOf Me.FloatingTab_Activated
            RemoveHandler DirectCast(sender, FloatingTab).Deactivate, AddressOf Me.FloatingTab_Deactivate
            RemoveHandler DirectCast(sender, FloatingTab).TabClosing, AddressOf Me.FloatingTab_TabClosing
            RemoveHandler DirectCast(sender, FloatingTab).TabClosed, AddressOf Me.FloatingTab_TabClosed
            RemoveHandler DirectCast(sender, FloatingTab).DockFloatingTab, AddressOf Me.FloatingTab_DockFloatingTab
            RemoveHandler DirectCast(sender, FloatingTab).SetFocusToThisPage, AddressOf Me.FloatingTab_SetFocusToThisPage
        End If
    End Sub

    ''' <summary>
    ''' Sets the active page and focuses the terminal or the properties view. Unlike the docked
    ''' version, it does not refresh any tab panels.
    ''' </summary>
    Private Sub FloatingTab_SetFocusToThisPage(sender As Object, e As EventArgs)
        If sender.GetType Is GetType(NorveTec.TabPanel.Page) Then
            Me.pActivePage = CType(sender, NorveTec.TabPanel.Page)
            Me.pActivePage.Focus()
            If Me.pActivePage.RDPRef IsNot Nothing Then
                Me.pActivePage.RDPRef.FocusToTerminalOrConnectionProperties()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A PageGroup sender gets the tab in itself. Any other sender falls back to the first
    ''' PageGroup of the main splitter.
    ''' </summary>
    Private Sub PageGroupSplitter1_AddTabRequested(sender As Object, e As EventArgs) Handles PageGroupSplitter1.AddTabRequested
        If sender.GetType Is GetType(NorveTec.TabPanel.PageGroup) Then
            Me.CreateTab(DirectCast(sender, NorveTec.TabPanel.PageGroup), False, Nothing, False, False, True)
        Else
            Me.CreateTab(Nothing, True, Nothing, False, False, True)
        End If
    End Sub

    Private Sub PageGroupSplitter1_DetachTabRequested(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.DetachTabRequested
        'close the page, create the floating page, set the page to the floating page, re-add the page
        'set the active page as well
        Dim ftab As New FloatingTab()
        If e.ThisPage IsNot Nothing Then
            ' The page is closed without notifying its parent, moved into the floating window, and
            ' then unclosed. This takes it out of its old group while its control stays alive.
            e.ThisPage.Close(False, False)
            ftab.SetPage(e.ThisPage)
            e.ThisPage.UnClosePage()
        Else
            ' With no page given, a new unbound tab with the default connection is created.
            ' CreateTab returns Nothing once MaxTabCount is reached; then no window opens.
            Dim newPage As NorveTec.TabPanel.Page = Me.CreateTab(Nothing, False, My.Settings.DefaultConnection, False, True, True)
            If newPage Is Nothing Then
                ftab.Dispose()
                Exit Sub
            End If
            ftab.SetPage(newPage)
        End If
        ' The window is registered and wired only after it holds a page. When creation fails, the
        ' early exit above leaves nothing registered.
        Me._floatingTabs.Add(ftab)
        AddHandler ftab.Activated, AddressOf Me.FloatingTab_Activated
        AddHandler ftab.Deactivate, AddressOf Me.FloatingTab_Deactivate
        AddHandler ftab.TabClosing, AddressOf Me.FloatingTab_TabClosing
        AddHandler ftab.TabClosed, AddressOf Me.FloatingTab_TabClosed
        AddHandler ftab.DockFloatingTab, AddressOf Me.FloatingTab_DockFloatingTab
        AddHandler ftab.SetFocusToThisPage, AddressOf Me.FloatingTab_SetFocusToThisPage
        ' The window is shown before focus is set on its page.
        ftab.Show()
        ftab.GetPage.Focus()
    End Sub


    ''' <summary>
    ''' When the main splitter becomes empty, a fresh tab is added to its root group so that the
    ''' main pane is not left without tabs.
    ''' </summary>
    Private Sub PageGroupSplitter1_PageGroupSplitterIsEmpty(sender As Object, e As EventArgs) Handles PageGroupSplitter1.PageGroupSplitterIsEmpty
        If Me.PageGroupSplitter1.GetPanel1.GetType Is GetType(NorveTec.TabPanel.PageGroup) Then
            My.Application.DoEvents()
            PageGroupSplitter1_AddTabRequested(Me.PageGroupSplitter1.GetPanel1, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Makes the sender the active page and focuses its terminal or properties view. It then
    ''' refreshes the main splitter's panels so the tab highlighting follows the new active page.
    ''' </summary>
    Private Sub PageGroupSplitter1_SetFocusToThisPage(sender As Object, e As EventArgs) Handles PageGroupSplitter1.SetFocusToThisPage
        If sender.GetType Is GetType(NorveTec.TabPanel.Page) Then
            Me.pActivePage = CType(sender, NorveTec.TabPanel.Page)
            Me.pActivePage.Focus()
            If Me.pActivePage.RDPRef IsNot Nothing Then
                Me.pActivePage.RDPRef.FocusToTerminalOrConnectionProperties()
                Me.RefreshTabPanels(Me.PageGroupSplitter1)
            End If
        End If
    End Sub

    Private Sub PageGroupSplitter1_PageReceivedFocus(sender As Object, e As EventArgs) Handles PageGroupSplitter1.PageReceivedFocus
        ' The identity check skips the work when the page is already active, so the connection
        ' menu is not re-announced and the panels are not refreshed repeatedly.
        If sender.GetType Is GetType(NorveTec.TabPanel.Page) AndAlso Me.pActivePage IsNot CType(sender, NorveTec.TabPanel.Page) Then
            Me.pActivePage = CType(sender, NorveTec.TabPanel.Page)
            Me.RefreshTabPanels(Me.PageGroupSplitter1)
        End If
    End Sub

    Private Sub PageGroupSplitter1_RequestUnboundTab(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.RequestUnboundTab
        ' Supplies a new unbound default-connection tab to the raiser. At the tab limit,
        ' e.ThisPage is set to Nothing.
        e.ThisPage = Me.CreateTab(Nothing, False, My.Settings.DefaultConnection, False, True, True)
    End Sub


    Private Sub PageGroupSplitter1_CheckActivePage(sender As Object, e As NorveTec.TabPanel.CheckActivePageEventArgs) Handles PageGroupSplitter1.CheckActivePage
        ' A page counts as active only when it is the same object as the current active page.
        If Me.IsThisPageActive(e.CheckPage) Then
            e.IsActive = True
        Else
            e.IsActive = False
        End If
    End Sub

    Private Sub PageGroupSplitter1_MayIMiddleClickClose(sender As Object, e As NorveTec.TabPanel.YesOrNoEventArgs) Handles PageGroupSplitter1.MayIMiddleClickClose
        e.Answer = My.Settings.MiddleClickClosesTab
    End Sub

    ''' <summary>
    ''' Recycles the closed page's control into the cache, uncounts the page and drops it from
    ''' _openPages. The Page object itself is not cached.
    ''' </summary>
    Private Sub PageGroupSplitter1_EnqueueTab(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.EnqueueTab
        Me._tabCache.Enqueue(e.ThisPage.RDPRef)
        My.Application.TabCount -= 1UI
        Me._openPages.Remove(e.ThisPage)
    End Sub

    Private Sub PageGroupSplitter1_CloseTab(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.CloseTab
        ' The rule matches FloatingTab_TabClosing: prompt only outside close-all mode, with the
        ' warning setting on and the page's control connected. Answering No sets e.Cancel.
        If Not Me._closingAllTabs AndAlso My.Settings.WarnClosingTab AndAlso e.ThisPage IsNot Nothing AndAlso e.ThisPage.RDPRef IsNot Nothing AndAlso e.ThisPage.RDPRef.IsConnected AndAlso MessageBox.Show("This tab is currently connected to a remote computer.  Are you sure you want to disconnect from the active session and close this tab?", "Closing Tab: Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub PageGroupSplitter1_CloseAllTabs(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.CloseAllTabs
        ' This prompt is about the whole pane and is controlled by its own setting. It does not
        ' change _closingAllTabs.
        If My.Settings.WarnBeforeClosingAllTabsInATabPane AndAlso MessageBox.Show("Are you sure you want to close all tabs in this tab pane?", "Closing Tabs: Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If
    End Sub
    Private Sub PageGroupSplitter1_CloseAllTabsExceptActive(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs) Handles PageGroupSplitter1.CloseAllTabsExceptActive
        If My.Settings.WarnBeforeClosingAllTabsExceptActiveTabInATabPane AndAlso MessageBox.Show("Are you sure you want to close all tabs (except the active tab) in this tab pane?", "Closing Tabs: Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        End If
    End Sub

    Private Sub PageGroupSplitter1_RequestAppWindowSize(sender As Object, e As RDPControl.RDPControlEventArgs_RequestAppWindowSize) Handles PageGroupSplitter1.RequestAppWindowSize
        'This function is to get the window size of everything (inner and outer tabpanels) when we connect.
        e.AppWindowSize = Me.PageGroupSplitter1.Size
        ' The outer tab panel size comes from the first PageGroup found down the root splitter's
        ' Panel1 chain, and is 0 by 0 when neither a group nor a splitter is found there.
        e.OuterTabPanelSize = Me.DigForTabPanelSize(Me.PageGroupSplitter1.GetPanel1)
    End Sub

    Private Sub PageGroupSplitter1_RequestPageGroupOptions(sender As Object, e As NorveTec.TabPanel.PageGroupOptionsEventArgs) Handles PageGroupSplitter1.RequestPageGroupOptions
        ' The options are filled from My.Settings each time they are requested, so a changed
        ' setting applies to page groups created afterwards.
        e.Options.UseNewTabButtonOnLeft = My.Settings.UseLeftNewTabButton
    End Sub
#End Region


    ''' <summary>
    ''' Creates a floating panel, wires all its events before showing it, seeds it with one tab when
    ''' its root is a PageGroup, and then refreshes every panel's tabs.
    ''' </summary>
    Public Sub NewFloatingTabPanel()
        Dim fPan As New FloatingPanel(Me, New NorveTec.TabPanel.PageGroupOptions With {.UseNewTabButtonOnLeft = My.Settings.UseLeftNewTabButton})
        Me.AddFloatingTabPanelEventHandlers(fPan)
        Me._floatingPanels.Add(fPan)
        fPan.Show()
        If fPan.PageGroupSplitter1.GetPanel1.GetType Is GetType(NorveTec.TabPanel.PageGroup) Then
            Me.FloatingPanels_AddTabRequested(fPan.PageGroupSplitter1.GetPanel1, EventArgs.Empty)
        End If
        Me.RefreshAllTabPanels()
    End Sub

    Public Sub RemoveFloatingTabPanel(ByVal ftp As FloatingPanel)
        Me.RemoveFloatingTabPanelEventHandlers(ftp)
        Me._floatingPanels.Remove(ftp)
        ' Exceptions thrown while disposing are swallowed, so list and handler cleanup stays done
        ' even if disposal fails.
        Try
            ftp.Dispose()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each handler added here has a matching removal in RemoveFloatingTabPanelEventHandlers. Both
    ''' lists must stay in step, or a removed panel would still call into this manager.
    ''' </summary>
    Private Sub AddFloatingTabPanelEventHandlers(ByVal ftp As FloatingPanel)
        AddHandler ftp.DockFloatingPanel, AddressOf Me.FloatingPanels_DockFloatingPanel
        AddHandler ftp.AddTabRequested, AddressOf Me.FloatingPanels_AddTabRequested
        AddHandler ftp.CloseTab, AddressOf Me.FloatingPanels_CloseTab
        AddHandler ftp.CloseAllTabs, AddressOf Me.FloatingPanels_CloseAllTabs
        AddHandler ftp.CloseAllTabsExceptActive, AddressOf Me.FloatingPanels_CloseAllTabsExceptActive
        AddHandler ftp.DetachTabRequested, AddressOf Me.FloatingPanels_DetachTabRequested
        AddHandler ftp.SetFocusToThisPage, AddressOf Me.FloatingPanels_SetFocusToThisPage
        AddHandler ftp.PageReceivedFocus, AddressOf Me.FloatingPanels_PageReceivedFocus
        AddHandler ftp.CheckActivePage, AddressOf Me.FloatingPanels_CheckActivePage
        AddHandler ftp.EnqueueTab, AddressOf Me.FloatingPanels_EnqueueTab
        AddHandler ftp.RequestUnboundTab, AddressOf Me.FloatingPanels_RequestUnboundTab
        AddHandler ftp.MayIMiddleClickClose, AddressOf Me.FloatingPanels_MayIMiddleClickClose
        AddHandler ftp.FormClosed, AddressOf Me.FloatingPanels_FormClosed
        AddHandler ftp.RequestPageGroupOptions, AddressOf Me.FloatingPanels_RequestPageGroupOptions
    End Sub

    Private Sub RemoveFloatingTabPanelEventHandlers(ByVal ftp As FloatingPanel)
        RemoveHandler ftp.DockFloatingPanel, AddressOf Me.FloatingPanels_DockFloatingPanel
        RemoveHandler ftp.AddTabRequested, AddressOf Me.FloatingPanels_AddTabRequested
        RemoveHandler ftp.CloseTab, AddressOf Me.FloatingPanels_CloseTab
        RemoveHandler ftp.CloseAllTabs, AddressOf Me.FloatingPanels_CloseAllTabs
        RemoveHandler ftp.CloseAllTabsExceptActive, AddressOf Me.FloatingPanels_CloseAllTabsExceptActive
        RemoveHandler ftp.DetachTabRequested, AddressOf Me.FloatingPanels_DetachTabRequested
        RemoveHandler ftp.SetFocusToThisPage, AddressOf Me.FloatingPanels_SetFocusToThisPage
        RemoveHandler ftp.PageReceivedFocus, AddressOf Me.FloatingPanels_PageReceivedFocus
        RemoveHandler ftp.CheckActivePage, AddressOf Me.FloatingPanels_CheckActivePage
        RemoveHandler ftp.EnqueueTab, AddressOf Me.FloatingPanels_EnqueueTab
        RemoveHandler ftp.RequestUnboundTab, AddressOf Me.FloatingPanels_RequestUnboundTab
        RemoveHandler ftp.MayIMiddleClickClose, AddressOf Me.FloatingPanels_MayIMiddleClickClose
        RemoveHandler ftp.FormClosed, AddressOf Me.FloatingPanels_FormClosed
        RemoveHandler ftp.RequestPageGroupOptions, AddressOf Me.FloatingPanels_RequestPageGroupOptions
    End Sub

    Private Sub FloatingPanels_DockFloatingPanel(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Unlike the main splitter's handler, a sender that is not a PageGroup gets no tab here.
    ''' </summary>
    Private Sub FloatingPanels_AddTabRequested(sender As Object, e As EventArgs)
        If sender.GetType Is GetType(NorveTec.TabPanel.PageGroup) Then
            CreateTab(DirectCast(sender, NorveTec.TabPanel.PageGroup), False, Nothing, False, False, True)
        End If
    End Sub

    Private Sub FloatingPanels_CloseTab(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs)
        ' Most floating-panel handlers forward to the main splitter's handlers, so docked and
        ' floating tabs follow the same close, focus, cache and option rules.
        Me.PageGroupSplitter1_CloseTab(sender, e)
    End Sub

    Private Sub FloatingPanels_CloseAllTabs(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs)
        Me.PageGroupSplitter1_CloseAllTabs(sender, e)
    End Sub
    Private Sub FloatingPanels_CloseAllTabsExceptActive(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs)
        Me.PageGroupSplitter1_CloseAllTabsExceptActive(sender, e)
    End Sub
    Private Sub FloatingPanels_DetachTabRequested(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs)
        Me.PageGroupSplitter1_DetachTabRequested(sender, e)
    End Sub

    ''' <summary>
    ''' Same as the docked focus handler, except that only the splitter named in e.PGSRef is
    ''' refreshed instead of the main one.
    ''' </summary>
    Private Sub FloatingPanels_SetFocusToThisPage(sender As Object, e As FloatingTabPanel_FocusToThisPageEventArgs)
        If sender.GetType Is GetType(NorveTec.TabPanel.Page) Then
            Me.pActivePage = CType(sender, NorveTec.TabPanel.Page)
            Me.pActivePage.Focus()
            If Me.pActivePage.RDPRef IsNot Nothing Then
                Me.pActivePage.RDPRef.FocusToTerminalOrConnectionProperties()
                Me.RefreshTabPanels(e.PGSRef) 'New behavior, if a tab is clicked on in a floating tab panel, then the selected color is nice and strong on the clicked panel while the other tab panels are washed-out.
            End If
        End If
    End Sub

    Private Sub FloatingPanels_PageReceivedFocus(sender As Object, e As EventArgs)
        Me.PageGroupSplitter1_PageReceivedFocus(sender, e)
    End Sub

    Private Sub FloatingPanels_CheckActivePage(sender As Object, e As NorveTec.TabPanel.CheckActivePageEventArgs)
        Me.PageGroupSplitter1_CheckActivePage(sender, e)
    End Sub

    Private Sub FloatingPanels_EnqueueTab(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs)
        Me.PageGroupSplitter1_EnqueueTab(sender, e)
    End Sub

    Private Sub FloatingPanels_RequestUnboundTab(sender As Object, e As NorveTec.TabPanel.TabCloseDetachEventArgs)
        Me.PageGroupSplitter1_RequestUnboundTab(sender, e)
    End Sub

    Private Sub FloatingPanels_MayIMiddleClickClose(sender As Object, e As NorveTec.TabPanel.YesOrNoEventArgs)
        Me.PageGroupSplitter1_MayIMiddleClickClose(sender, e)
    End Sub

    ''' <summary>
    ''' Closing a floating panel's form is what unregisters and disposes that panel.
    ''' </summary>
    Private Sub FloatingPanels_FormClosed(sender As Object, e As FormClosedEventArgs)
        If sender.GetType Is GetType(FloatingPanel) Then
            Me.RemoveFloatingTabPanel(DirectCast(sender, FloatingPanel))
        End If
    End Sub

    Private Sub FloatingPanels_RequestPageGroupOptions(sender As Object, e As NorveTec.TabPanel.PageGroupOptionsEventArgs)
        e.Options.UseNewTabButtonOnLeft = My.Settings.UseLeftNewTabButton
    End Sub

#Region "Move to next tab"
    ''' <summary>
    ''' The page moves focus within its own group, and then all panels are refreshed so the
    ''' highlighting matches the new active page.
    ''' </summary>
    Public Sub MoveToNextTab()
        If Me.pActivePage IsNot Nothing Then
            Me.pActivePage.MoveToNextPage()
            Me.RefreshAllTabPanels()
        End If
    End Sub

    Public Sub MoveToPreviousTab()
        If Me.pActivePage IsNot Nothing Then
            Me.pActivePage.MoveToPreviousPage()
            Me.RefreshAllTabPanels()
        End If
    End Sub

    Public Sub MoveToPreviousTabPane()
        If Me.pActivePage IsNot Nothing Then
            Me.pActivePage.MoveToPreviousPageGroup()
            Me.RefreshAllTabPanels()
        End If
    End Sub

    Public Sub MoveToNextTabPane()
        If Me.pActivePage IsNot Nothing Then
            Me.pActivePage.MoveToNextPageGroup()
            Me.RefreshAllTabPanels()
        End If
    End Sub

    ''' <summary>
    ''' Cycles backward and wraps around. For example, with three windows and the active one at
    ''' index 0, index 2 gets focus. When the active window is not in the list, the last window is
    ''' chosen.
    ''' </summary>
    Public Sub MoveToPreviousFloatingTab()
        If Me._floatingTabs.Count > 0 Then
            If Me._floatingTabs.Contains(Me._activeFloatingTab) Then
                If Me._floatingTabs.IndexOf(Me._activeFloatingTab) > 0 Then
                    Me._floatingTabs(Me._floatingTabs.IndexOf(Me._activeFloatingTab) - 1).FocusToThisPage()
                Else
                    Me._floatingTabs(Me._floatingTabs.Count - 1).FocusToThisPage()
                End If
            Else
                Me._floatingTabs(Me._floatingTabs.Count - 1).FocusToThisPage()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cycles forward and wraps around. For example, with three windows and the active one at index
    ''' 2, index 0 gets focus. When the active window is not in the list, the first window is
    ''' chosen.
    ''' </summary>
    Public Sub MoveToNextFloatingTab()
        If Me._floatingTabs.Count > 0 Then
            If Me._floatingTabs.Contains(Me._activeFloatingTab) Then
                If Me._floatingTabs.IndexOf(Me._activeFloatingTab) < Me._floatingTabs.Count - 1 Then
                    Me._floatingTabs(Me._floatingTabs.IndexOf(Me._activeFloatingTab) + 1).FocusToThisPage()
                Else
                    Me._floatingTabs(0).FocusToThisPage()
                End If
            Else
                Me._floatingTabs(0).FocusToThisPage()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This switches between the docked active page and the last activated floating tab. It needs
    ''' both an active page and that floating tab still open.
    ''' </summary>
    Public Sub ToggleDetachedDocked()
        If Me.pActivePage IsNot Nothing AndAlso Me._floatingTabs.Contains(Me._activeFloatingTab) Then
            ' This flag is set by FloatingTab_Activated and cleared by Deactivate or TabClosed, so
            ' it says which side currently has the focus to be switched away from.
            If Me._floatedTabsAreActive Then
                Me.pActivePage.RaiseSetFocusToMeEvent()
            Else
                Me._activeFloatingTab.FocusToThisPage()
            End If
        End If
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Answers each control's request for redial, reconnection and focus behaviour directly from
    ''' the current My.Settings values.
    ''' </summary>
    Private Sub RDPConn_RequestMiscApplicationSettings(sender As Object, e As RDPControl.RDPControlEventArgs_RequestMiscApplicationSettings)
        e.RedialDelay = My.Settings.RedialPauseInSeconds
        e.RedialTimes = My.Settings.RedialRetryMax
        e.ReconnectionDelay = My.Settings.ReconnectionPauseInSeconds
        e.ReconnectionTimes = My.Settings.ReconnectionRetryMax
        e.MayIStealFocusAfterConnecting = My.Settings.StealFocusAfterSuccessfullyConnecting
        e.AutomaticallyCloseOnDisconnection = My.Settings.AutomaticallyCloseTabOnDisconnection
        ' PublicModeDisabled is taken from the CacheConnectionProperties setting.
        e.PublicModeDisabled = My.Settings.CacheConnectionProperties
    End Sub

    Private Sub RDPConn_RequestTitleBarStyles(sender As Object, e As RDPControl.RDPControlEventArgs_RequestTitleBarStyles)
        e.NewConnection = My.Settings.DisplayNameNewConnection
        e.Connecting = My.Settings.DisplayNameConnecting
        e.Connected = My.Settings.DisplayNameConnected
        e.Disconnected = My.Settings.DisplayNameDisconnected
        If My.Settings.LimitLengthOfTabTitle Then
            e.MaxLength = CInt(My.Settings.TabTitleLength)
        Else
            ' When title length is not limited, 0 is sent instead of the stored length.
            e.MaxLength = 0
        End If
    End Sub

    Private Sub RDPConn_AddToMRUServers(sender As Object, e As RDPControl.RDPControlEventArgs_AddToMRUServers)
        ' The MRU list is resized to the configured length before the server is added. The list
        ' owner then re-reads it through RepopulateMRUList.
        My.Settings.MRUServers.ChangeSize(CInt(My.Settings.MRULength))
        My.Settings.MRUServers.Add(e.ServerName)
        RaiseEvent RepopulateMRUList(Me, EventArgs.Empty)
    End Sub

    Private Sub RDPConn_RequestCurrentMRUList(sender As Object, e As RDPControl.RDPControlEventArgs_RequestCurrentMRUList)
        e.MRUList = My.Settings.MRUServers.MRUList
    End Sub

    Private Sub RDPConn_BadConnection(sender As Object, e As RDPControl.RDPControlEventArgs_BadConnection)
        ' A failed server is dropped from the MRU list only when the setting allows it. Only then
        ' are listeners told to repopulate.
        If My.Settings.RemoveServerFromMRUOnFailure Then
            My.Settings.MRUServers.Remove(e.ServerName)
            RaiseEvent RepopulateMRUList(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub RDPConn_SaveToFavoritesClicked(sender As Object, e As RDPControl.RDPControlEventArgs_SaveToFavorites)
        Dim fl As New ManageFavorites_Move
        fl.Text = "Save Favorite to Which Folder?"
        ' Any dialog result other than Cancel goes ahead and saves the favourite into the folder
        ' path the dialog returns.
        If fl.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            ' The favourite is saved from a new properties object built from
            ' e.ConnectionProperties. The password is stored only when SavePasswords is on;
            ' otherwise an empty string is set.
            Dim RDPConn As RDPProp.RDPConnectionProperties = New RDPProp.RDPConnectionProperties(e.ConnectionProperties)
            If My.Settings.SavePasswords Then
                RDPConn.SetPassword(e.Password)
            Else
                RDPConn.SetPassword("")
            End If
            ManageFavorites.AddFavorite(RDPConn, fl.GetPathArray)
            RaiseEvent UpdateFavoritesMenu(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub RDPConn_ScreenCaptureClicked(sender As Object, e As EventArgs)
        Me.CaptureActiveTabScreenToClipboard()
    End Sub

    Private Sub RDPConn_ScreenRegionCaptureClicked(sender As Object, e As RDPControl.RDPControlEventArgs_RegionSelection)
        Try
            ' Region capture runs only for a connected active page, and only when the request
            ' comes from that page's own control.
            If Me.pActivePage Is Nothing OrElse Me.pActivePage.RDPRef Is Nothing OrElse Me.pActivePage.RDPRef.IsConnected = False Then Exit Sub
            If sender.GetType IsNot GetType(RDPControl.RDPControl) OrElse CType(sender, RDPControl.RDPControl) IsNot Me.pActivePage.RDPRef Then Exit Sub
            Dim bmp As Bitmap = NorveTec.TabSelector.RDPScreenCap.GetSnapshotOfTabPane(Me.pActivePage)
            If bmp IsNot Nothing Then
                e.RegionSelectionControl.Dock = DockStyle.Fill
                e.RegionSelectionControl.AutoScroll = True
                ' Setting the scroll minimum to the bitmap's size lets the overlay scroll across a
                ' snapshot larger than the pane.
                e.RegionSelectionControl.AutoScrollMinSize = New Size(bmp.Width, bmp.Height)
                e.RegionSelectionControl.BackgroundImage = bmp
                e.RegionSelectionControl.BackgroundImageLayout = ImageLayout.Center
                e.RegionSelectionControl.BringToFront()
                e.RegionSelectionControl.Visible = True
                e.RegionSelectionControl.Focus()

                e.RegionSelectionControl.Refresh()
                ' The parent's toolstrip and menus are updated only when the parent is exactly an
                ' RDPControl.
                If e.RegionSelectionControl.Parent.GetType Is GetType(RDPControl.RDPControl) Then
                    DirectCast(e.RegionSelectionControl.Parent, RDPControl.RDPControl).UpdateToolStripAndMenus(False)
                End If
            End If
            ' Focus returns to the active page even when no snapshot was taken.
            Me.pActivePage.RaiseSetFocusToMeEvent()
        Catch ex As Exception
            ' Any failure shows a message and then tries to close the selection overlay. An error
            ' during that close is ignored.
            MessageBox.Show("Unable to initialize screen capture.  Please try again.  If this error persists, contact the developer.", "Cannot screen capture", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Try
                e.RegionSelectionControl.Close()
            Catch
            End Try

        End Try

    End Sub

    Private Sub RDPConn_DoIHaveInputFocus(sender As Object, e As RDPControl.RDPControlEventArgs_DoIHaveInputFocus)
        ' Only the active page's own control is told that it has input focus. Every other control,
        ' and any sender of another type, gets False.
        If sender.GetType Is GetType(RDPControl.RDPControl) AndAlso Me.pActivePage IsNot Nothing AndAlso Me.pActivePage.RDPRef IsNot Nothing AndAlso CType(sender, RDPControl.RDPControl) Is Me.pActivePage.RDPRef Then
            e.DoIHaveInputFocus = True
        Else
            e.DoIHaveInputFocus = False
        End If
    End Sub

    Private Sub RDPConn_IStoleFocusSoSetFocusBackToActivePane(sender As Object, e As EventArgs)
        Me.pActivePage.RaiseSetFocusToMeEvent()
    End Sub

    Private Sub RDPConn_ConnectionMenuChanged(sender As Object, e As RDPControl.RDPControlEventArgs_ConnectionMenuChanged)
        ' Menu changes from controls other than the active page's are ignored. The pActivePage
        ' setter relies on this check passing for the page it has just stored.
        If Me.ActivePage Is Nothing OrElse sender IsNot Me.ActivePage.RDPRef Then Exit Sub
        RaiseEvent ConnectionMenuChanged(sender, e)
        ' Each floating panel receives the same menu state as the outer listeners.
        For Each fPan As FloatingPanel In Me._floatingPanels
            fPan.SetConnectionMenu(e)
        Next
    End Sub

    Private Sub RDPConn_TSGatewayDisableWarning(sender As Object, e As EventArgs)
        ' The dialog appears at most once per manager, and only while the warning setting is on.
        ' Ticking its checkbox turns the setting off and saves it at once.
        If My.Settings.WarnTSGatewayDisabled AndAlso Me._hasTSGatewayWarningHappened = False Then
            Me._hasTSGatewayWarningHappened = True
            Dim hh As New TSGatewayIsDisabledWarning()
            hh.ShowDialog()
            If hh.CheckBoxDoNotWarn.Checked Then
                My.Settings.WarnTSGatewayDisabled = False
                My.Settings.Save()
            End If
        End If
    End Sub
#End Region

#Region "Active Page, PageGroup, Tabs, Looking For Active Page, Etc."
    Public Property IsThisPanelActivated As Boolean
        Get
            Return Me._isThisPanelActivated
        End Get
        Set(value As Boolean)
            Me._isThisPanelActivated = value
        End Set
    End Property

    ''' <summary>
    ''' Follows Panel1 down through nested splitters to the first PageGroup. For example, if the
    ''' root's Panel1 is splitter S2 and S2's Panel1 is group G, it returns G. It returns Nothing on
    ''' the first Panel1 that is exactly neither type.
    ''' </summary>
    Public Function FindFirstPageGroup() As NorveTec.TabPanel.PageGroup
        Dim pg As NorveTec.TabPanel.PageGroup = Nothing
        'surely there is a cleverer way to do this
        Dim pgs As NorveTec.TabPanel.PageGroupSplitter = Me.PageGroupSplitter1
        While pg Is Nothing
            If pgs.GetPanel1().GetType Is GetType(NorveTec.TabPanel.PageGroupSplitter) Then
                pgs = CType(pgs.GetPanel1(), NorveTec.TabPanel.PageGroupSplitter)
            ElseIf pgs.GetPanel1().GetType Is GetType(NorveTec.TabPanel.PageGroup) Then
                pg = CType(pgs.GetPanel1(), NorveTec.TabPanel.PageGroup)
            Else
                Return Nothing
            End If
        End While
        Return pg
    End Function

    ''' <summary>
    ''' Refreshes the main splitter and then each floating panel, so the active tab's highlight is
    ''' redrawn everywhere.
    ''' </summary>
    Public Sub RefreshAllTabPanels()
        Me.RefreshTabPanels(Me.PageGroupSplitter1)
        For Each fPan As FloatingPanel In Me._floatingPanels
            Me.RefreshTabPanels(fPan)
        Next
    End Sub

    ''' <summary>
    ''' Walks the whole control tree under c and refreshes every control whose type is exactly
    ''' PageGroup.
    ''' </summary>
    Private Sub RefreshTabPanels(ByVal c As Control)
        If c.GetType Is GetType(NorveTec.TabPanel.PageGroup) Then
            CType(c, NorveTec.TabPanel.PageGroup).PanelTabsRefresh()
        End If
        For Each cc As Control In c.Controls
            Me.RefreshTabPanels(cc)
        Next
    End Sub

    ''' <summary>
    ''' Compares by reference, so Nothing counts as active only when there is no active page.
    ''' </summary>
    Public Function IsThisPageActive(ByVal p As NorveTec.TabPanel.Page) As Boolean
        Return Me.pActivePage Is p
    End Function

    Public Sub FocusToActivePage()
        If Me.pActivePage IsNot Nothing Then
            Me.pActivePage.RaiseSetFocusToMeEvent()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Pushes the current autocomplete and title settings to each open page's control, skipping
    ''' empty entries. It then updates the new-tab button side on the main splitter and on each
    ''' floating panel.
    ''' </summary>
    Public Sub UpdateOptionsOnAllTabs()
        'iterate through pages and update title bars and autocomplete

        For Each p As NorveTec.TabPanel.Page In Me._openPages
            If p Is Nothing OrElse p.RDPRef Is Nothing Then
                Continue For
            End If
            p.RDPRef.InlineAutoComplete = My.Settings.InlineAutocomplete
            p.RDPRef.RaiseTitleBarChanged()
        Next
        Me.PageGroupSplitter1.UseNewTabButtonLeft = My.Settings.UseLeftNewTabButton
        For Each fpan As FloatingPanel In Me._floatingPanels
            If fpan Is Nothing OrElse fpan.PageGroupSplitter1 Is Nothing Then Continue For
            fpan.PageGroupSplitter1.UseNewTabButtonLeft = My.Settings.UseLeftNewTabButton
        Next
    End Sub

    ''' <summary>
    ''' Sorts _openPages in place before copying it, so reading this property also reorders the live
    ''' list that OpenPages returns.
    ''' </summary>
    Public ReadOnly Property SortedOpenPagesArray() As NorveTec.TabPanel.Page()
        Get
            Me._openPages.Sort()
            Return Me._openPages.ToArray()
        End Get
    End Property

    Public Sub OpenActiveTabContextMenu()
        ' Does nothing while a floating tab window is active, so the docked page's menu does not
        ' open over it.
        If Me.pActivePage IsNot Nothing AndAlso Me._floatedTabsAreActive = False Then
            Me.pActivePage.RaiseOpenContextMenuEvent()
        End If
    End Sub

    Public Sub OpenActiveTabPaneContextMenu()
        If Me.pActivePage IsNot Nothing AndAlso Me._floatedTabsAreActive = False Then
            Me.pActivePage.RaiseOpenPaneContextMenuEvent()
        End If
    End Sub

    Public Sub CaptureActiveTabScreenToClipboard()
        ' A snapshot is taken only for a connected active page. Focus then goes back to that page.
        If Me.pActivePage IsNot Nothing AndAlso Me.pActivePage.RDPRef IsNot Nothing AndAlso Me.pActivePage.RDPRef.IsConnected Then
            NorveTec.TabSelector.RDPScreenCap.SnapshotToClipboard(Me.pActivePage)
            Me.pActivePage.RaiseSetFocusToMeEvent()
        End If
    End Sub

    ''' <summary>
    ''' Returns the tab panel size of the first PageGroup found by following Panel1 through nested
    ''' splitters, or 0 by 0 for any other object. The ByRef argument is never reassigned.
    ''' </summary>
    Public Function DigForTabPanelSize(ByRef p As Object) As System.Drawing.Size
        If p.GetType Is GetType(NorveTec.TabPanel.PageGroup) Then
            Return DirectCast(p, NorveTec.TabPanel.PageGroup).PanelTabsSize
        ElseIf p.GetType Is GetType(NorveTec.TabPanel.PageGroupSplitter) Then
            Return Me.DigForTabPanelSize(DirectCast(p, NorveTec.TabPanel.PageGroupSplitter).GetPanel1)
        Else
            Return New System.Drawing.Size(0, 0)
        End If
    End Function

    ''' <summary>
    ''' Returns the live list rather than a copy, so changes made by callers change this manager's
    ''' bookkeeping.
    ''' </summary>
    Public ReadOnly Property OpenPages() As System.Collections.Generic.List(Of NorveTec.TabPanel.Page)
        Get
            Return Me._openPages
        End Get
    End Property

    Public ReadOnly Property ActivePage As NorveTec.TabPanel.Page
        Get
            Return _activePage
        End Get
    End Property

    ''' <summary>
    ''' The setter stores the page before raising the connection menu event.
    ''' RDPConn_ConnectionMenuChanged then sees the raising control as the active page's control and
    ''' passes the event on.
    ''' </summary>
    Private Property pActivePage As NorveTec.TabPanel.Page
        Get
            Return Me._activePage
        End Get
        Set(value As NorveTec.TabPanel.Page)
            Me._activePage = value
            If Me._activePage IsNot Nothing AndAlso Me._activePage.RDPRef IsNot Nothing Then

                Me._activePage.RDPRef.RaiseConnectionMenuChanged()

            End If
        End Set
    End Property


    Public Sub CloseAllTabs()
        If My.Settings.WarnBeforeClosingAllTabsEverywhere AndAlso MessageBox.Show("Are you sure you want to close ALL tabs in ALL tab panes?", "Closing Tabs: Are you sure?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        ' Pages are copied first so the close loop does not depend on _openPages, which EnqueueTab
        ' shrinks as tabs are uncounted.
        Dim tmp As New List(Of NorveTec.TabPanel.Page)
        For Each p As NorveTec.TabPanel.Page In Me._openPages
            tmp.Add(p)
        Next
        ' The user has answered for every tab, so no tab asks again as it closes.
        Me._closingAllTabs = True
        For Each p As NorveTec.TabPanel.Page In tmp
            p.Close(True, True)
        Next
        ' The flag is cleared straight after the loop, so later single-tab closes prompt again.
        Me._closingAllTabs = False
    End Sub

    ''' <summary>
    ''' Returns the page count of the active page's group, or -1 when there is no active page, group
    ''' or page list.
    ''' </summary>
    Public Function ActivePanePageCount() As Integer
        Dim p As NorveTec.TabPanel.Page = pActivePage
        If p Is Nothing = False AndAlso p.MyParentPageGroup Is Nothing = False AndAlso p.MyParentPageGroup.Pages IsNot Nothing Then
            Return Me.pActivePage.MyParentPageGroup.Pages.Count
        End If

        Return -1
    End Function


#Region "Tab Count On The Tab Panel"

    ''' <summary>
    ''' Counts controls waiting for reuse. These are not included in NumberOfOpenTabs or in
    ''' My.Application.TabCount.
    ''' </summary>
    Public ReadOnly Property NumberOfCachedTabs As Integer
        Get
            Return Me._tabCache.Count
        End Get
    End Property

    Public ReadOnly Property NumberOfOpenTabs As Integer
        Get
            Return Me._openPages.Count
        End Get
    End Property

    ''' <summary>
    ''' Sends the wheel delta and point to whichever window is active: a floating panel handles it
    ''' itself, and the main window passes it to the main splitter. Exceptions from a floating panel
    ''' are swallowed.
    ''' </summary>
    Public Function InformMouseWheel(ByVal delta As Integer, ByVal p As Point) As Boolean
        If Form.ActiveForm.GetType Is GetType(FloatingPanel) Then
            Try
                Return DirectCast(Form.ActiveForm, FloatingPanel).InformMouseWheel(delta, p)
            Catch ex As Exception
            End Try
        ElseIf Form.ActiveForm.GetType Is GetType(RDTabsMain) Then
            Return Me.PageGroupSplitter1.InformMouseWheel(delta, p)
        End If
    End Function

#End Region

End Class
