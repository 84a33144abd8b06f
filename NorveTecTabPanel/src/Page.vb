''' <summary>
''' One tab. It hosts one pooled RDP control and shows it while its PageGroup has it selected. The
''' tab title is the control's Name.
''' </summary>
Public Class Page
    Inherits UserControl
    Implements IComparable(Of Page)

    Private _rdp As Global.RDPControl.RDPControl = Nothing
    Private _group As PageGroup = Nothing
    Private _closed As Boolean = False
    Private _screenShot As Boolean = False

    Public Event Closing(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Public Event Closed(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Public Event FocusToThisPage(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RedrawTabPanel(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RequestAppWindowSize(ByVal sender As Object, ByVal e As Global.RDPControl.RDPControlEventArgs_RequestAppWindowSize)

    Public Sub New(ByVal title As String)
        Me.Name = title
    End Sub

    ''' <summary>
    ''' Controls are pooled and handed from page to page, so the setter takes this page's handlers
    ''' off the previous control before it hooks them on the new one. It never disposes either.
    ''' </summary>
    Public Property RDPRef As Global.RDPControl.RDPControl
        Get
            Return Me._rdp
        End Get
        Set(ByVal value As Global.RDPControl.RDPControl)
            If Me._rdp IsNot Nothing Then
                RemoveHandler Me._rdp.TitleBarChanged, AddressOf Me.RDPRef_TitleBarChanged
                RemoveHandler Me._rdp.CloseTabClicked, AddressOf Me.RDPRef_CloseTabClicked
                RemoveHandler Me._rdp.SetFocusToMeNow, AddressOf Me.RDPRef_SetFocusToMeNow
                RemoveHandler Me._rdp.RequestAppWindowSize, AddressOf Me.RDPRef_RequestAppWindowSize
            End If
            Me._rdp = value
            If Me._rdp IsNot Nothing Then
                AddHandler Me._rdp.TitleBarChanged, AddressOf Me.RDPRef_TitleBarChanged
                AddHandler Me._rdp.CloseTabClicked, AddressOf Me.RDPRef_CloseTabClicked
                AddHandler Me._rdp.SetFocusToMeNow, AddressOf Me.RDPRef_SetFocusToMeNow
                AddHandler Me._rdp.RequestAppWindowSize, AddressOf Me.RDPRef_RequestAppWindowSize
            End If
        End Set
    End Property

    ''' <summary>
    ''' The pane holding this page; Nothing while the page floats or is unbound.
    ''' </summary>
    Public ReadOnly Property MyParentPageGroup As PageGroup
        Get
            Return Me._group
        End Get
    End Property

    Friend Sub SetParentPageGroup(ByVal g As PageGroup)
        Me._group = g
    End Sub

    ''' <summary>
    ''' raiseEvents: raise Closing, then (docked) the pane's CloseTab prompt and EnqueueTab. A
    ''' floating window answers Closing itself and comes back with Close(False, True).
    ''' finalClose: disconnect the session and let go of RDPRef. Close(False, False) only takes the
    ''' page out of its pane (detach, dock) and raises Closed.
    ''' </summary>
    Public Sub Close(ByVal raiseEvents As Boolean, ByVal finalClose As Boolean)
        If Me._closed Then Exit Sub
        If raiseEvents Then
            Dim e As New TabCloseDetachEventArgs(Me, False)
            RaiseEvent Closing(Me, e)
            If Not e.Cancel AndAlso Not Me._closed AndAlso Me._group IsNot Nothing Then
                Me._group.ClosePage(Me, True)
            End If
            Exit Sub
        End If
        Me._closed = True
        If Me._group IsNot Nothing Then Me._group.RemovePage(Me)
        If finalClose AndAlso Me._rdp IsNot Nothing Then
            Dim r As Global.RDPControl.RDPControl = Me._rdp
            Me.RDPRef = Nothing
            r.CallDisconnect()
            Me.Controls.Remove(r)
        End If
        RaiseEvent Closed(Me, New TabCloseDetachEventArgs(Me, True))
    End Sub

    ''' <summary>
    ''' Called once a page taken out by Close(False, False) has its new host.
    ''' </summary>
    Public Sub UnClosePage()
        Me._closed = False
    End Sub

    Public Sub RaiseSetFocusToMeEvent()
        If Me._group IsNot Nothing Then
            Me._group.ShowPage(Me)
            PageGroupSplitter.RootOf(Me._group).Fire("SetFocusToThisPage", Me, EventArgs.Empty)
        End If
        RaiseEvent FocusToThisPage(Me, EventArgs.Empty)
    End Sub

    Public Sub SetMeAsActivePage()
        If Me._group IsNot Nothing Then
            Me._group.ShowPage(Me)
        ElseIf Me.FindForm() IsNot Nothing Then
            Me.FindForm().Activate()
        End If
    End Sub

    Public Sub RaiseOpenContextMenuEvent()
        If Me._group IsNot Nothing Then Me._group.ShowTabMenu(Me, Nothing)
    End Sub

    Public Sub RaiseOpenPaneContextMenuEvent()
        If Me._group IsNot Nothing Then Me._group.ShowPaneMenu(Nothing)
    End Sub

    Public Sub MoveToNextPage()
        If Me._group IsNot Nothing Then Me._group.StepPage(Me, 1)
    End Sub

    Public Sub MoveToPreviousPage()
        If Me._group IsNot Nothing Then Me._group.StepPage(Me, -1)
    End Sub

    Public Sub MoveToNextPageGroup()
        Me.StepPageGroup(1)
    End Sub

    Public Sub MoveToPreviousPageGroup()
        Me.StepPageGroup(-1)
    End Sub

    ''' <summary>
    ''' Focuses the selected page of the next or previous pane in tree order, wrapping around.
    ''' </summary>
    Private Sub StepPageGroup(ByVal direction As Integer)
        If Me._group Is Nothing Then Exit Sub
        Dim groups As List(Of PageGroup) = PageGroupSplitter.RootOf(Me._group).Groups()
        Dim g As PageGroup = groups((groups.IndexOf(Me._group) + direction + groups.Count) Mod groups.Count)
        If g.SelectedPage IsNot Nothing Then g.SelectedPage.RaiseSetFocusToMeEvent()
    End Sub

    Public WriteOnly Property TerminalVisibility As Boolean
        Set(ByVal value As Boolean)
            If Me._rdp IsNot Nothing Then Me._rdp.TerminalVisibility = value
        End Set
    End Property

    ''' <summary>
    ''' True while the page is borrowed for a thumbnail: it is shown even if not selected, and its
    ''' focus is not reported. False shows it again only if its pane has it selected.
    ''' </summary>
    Public WriteOnly Property PrepareForScreenShot As Boolean
        Set(ByVal value As Boolean)
            Me._screenShot = value
            Me.Visible = value OrElse Me._group Is Nothing OrElse Me._group.SelectedPage Is Me
        End Set
    End Property

    ''' <summary>
    ''' The size of the page area the page fills; for a page outside a pane, its own last size.
    ''' </summary>
    Public Function GetPageGroupSize() As Size
        If Me._group IsNot Nothing Then Return Me._group.PageAreaSize
        Return Me.Size
    End Function

    Public Function CompareTo(ByVal other As Page) As Integer Implements IComparable(Of Page).CompareTo
        Return String.Compare(Me.Name, other.Name, StringComparison.CurrentCultureIgnoreCase)
    End Function

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        MyBase.OnEnter(e)
        If Me._group IsNot Nothing AndAlso Not Me._screenShot Then
            PageGroupSplitter.RootOf(Me._group).Fire("PageReceivedFocus", Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub RDPRef_TitleBarChanged(ByVal sender As Object, ByVal e As Global.RDPControl.RDPControlEventArgs_TitleBarChanged)
        Me.Name = e.TitleBarText
        If Me._group IsNot Nothing Then Me._group.PanelTabsRefresh()
        RaiseEvent RedrawTabPanel(Me, EventArgs.Empty)
    End Sub

    Private Sub RDPRef_CloseTabClicked(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close(True, True)
    End Sub

    Private Sub RDPRef_SetFocusToMeNow(ByVal sender As Object, ByVal e As EventArgs)
        Me.RaiseSetFocusToMeEvent()
    End Sub

    Private Sub RDPRef_RequestAppWindowSize(ByVal sender As Object, ByVal e As Global.RDPControl.RDPControlEventArgs_RequestAppWindowSize)
        If Me._group IsNot Nothing Then PageGroupSplitter.RootOf(Me._group).Fire("RequestAppWindowSize", Me, e)
        RaiseEvent RequestAppWindowSize(Me, e)
    End Sub
End Class
