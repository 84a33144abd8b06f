Imports NorveTec.TabPanel

''' <summary>
''' Each test gets a fresh 800 by 600 form holding one docked root splitter, and the handlers append
''' to _log so tests can assert the order of enqueue, focus and empty notifications.
''' </summary>
Public Class PageGroupSplitterTests
    Implements IDisposable

    Private ReadOnly _form As New Form With {.Size = New Size(800, 600)}
    Private ReadOnly _root As New PageGroupSplitter(New PageGroupOptions())
    Private ReadOnly _log As New List(Of String)

    Public Sub New()
        _root.Dock = DockStyle.Fill
        _form.Controls.Add(_root)
        _form.Show()
        ' Appends "unbound" when the page has no RDP control at the moment it is enqueued.
        AddHandler _root.EnqueueTab, Sub(s, e) _log.Add("enqueue " & e.ThisPage.Name & If(e.ThisPage.RDPRef Is Nothing, " unbound", ""))
        ' The sender here is the page being focused, not the splitter.
        AddHandler _root.SetFocusToThisPage, Sub(s, e) _log.Add("focus " & CType(s, Page).Name)
        AddHandler _root.PageGroupSplitterIsEmpty, Sub(s, e) _log.Add("empty")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _form.Dispose()
    End Sub

    ''' <summary>
    ''' Adds the RDP control as a child and also binds it as RDPRef, so closing that control reaches
    ''' the page.
    ''' </summary>
    Private Shared Function NewPage(ByVal title As String) As Page
        Dim p As New Page(title)
        Dim rdp As New RDPControl.RDPControl()
        p.Controls.Add(rdp)
        p.RDPRef = rdp
        Return p
    End Function

    ''' <summary>
    ''' Reads panel 1 on every access, so after splits or collapses it returns whichever group sits
    ''' there at that moment.
    ''' </summary>
    Private ReadOnly Property First As PageGroup
        Get
            Return CType(_root.GetPanel1(), PageGroup)
        End Get
    End Property

    <Fact>
    Public Sub AddedPagesKeepTheirOrderAndOnlyTheFocusedOneIsShown()
        Dim a = NewPage("a"), b = NewPage("b"), c = NewPage("c")
        First.AddPage(a, False)
        First.AddPage(b, False)
        First.InsertPage(0, c, False)
        Assert.Equal(New Page() {c, a, b}, First.Pages.ToArray())
        ' a stays shown and b hidden; adding or inserting with False does not switch the shown
        ' page.
        Assert.True(a.Visible)
        Assert.False(b.Visible)
        ' b's focus request is forwarded through the root's SetFocusToThisPage and also switches
        ' which page the group shows.
        b.RaiseSetFocusToMeEvent()
        Assert.Equal({"focus b"}, _log)
        Assert.True(b.Visible)
        Assert.False(a.Visible)
        Assert.Same(First, c.MyParentPageGroup)
    End Sub

    <Fact>
    Public Sub RDPRefMovesThePageHandlersToTheNewControl()
        Dim p = NewPage("p"), old = p.RDPRef
        First.AddPage(p, False)
        p.RDPRef = New RDPControl.RDPControl()
        ' The old control must be unhooked: closing it logs nothing, while closing the new one
        ' enqueues p.
        old.CallClose()
        Assert.Empty(_log)
        p.RDPRef.CallClose()
        ' p was the only page, so its close also empties the root.
        Assert.Equal({"enqueue p", "empty"}, _log)
    End Sub

    <Fact>
    Public Sub NewPanesToTheRightAndBelowTakeThePage()
        First.AddPage(NewPage("a"), False)
        ' With Nothing no pane is created and the root stays unsplit.
        First.NewTabAndPaneToTheRight(Nothing)
        Assert.False(_root.IsSplit)
        Dim b = NewPage("b"), c = NewPage("c")
        First.NewTabAndPaneToTheRight(b)
        Assert.True(_root.IsSplit)
        Assert.Equal(Orientation.Vertical, _root.Orientation)
        Assert.Same(_root.GetPanel2(), b.MyParentPageGroup)
        ' Splitting the right pane below replaces the root's panel 2 with a nested horizontal
        ' splitter holding b's group above c's.
        b.MyParentPageGroup.NewTabAndPaneBelow(c)
        Dim nested = CType(_root.GetPanel2(), PageGroupSplitter)
        Assert.Equal(Orientation.Horizontal, nested.Orientation)
        Assert.Same(b.MyParentPageGroup, nested.GetPanel1())
        Assert.Same(c.MyParentPageGroup, nested.GetPanel2())
        Assert.Equal({c}, c.MyParentPageGroup.Pages)
        Assert.Equal({"focus b", "focus c"}, _log)
    End Sub

    <Fact>
    Public Sub CloseAsksClosingAndCloseTabThenEnqueuesOnce()
        Dim a = NewPage("a"), b = NewPage("b")
        First.AddPage(a, False)
        First.AddPage(b, False)
        ' Two vetoes apply: the page's own Closing event and the root's CloseTab event; both must
        ' allow it before b is removed.
        Dim cancelClosing As Boolean = True, cancelTab As Boolean = True
        AddHandler b.Closing, Sub(s, e) e.Cancel = cancelClosing
        AddHandler _root.CloseTab, Sub(s, e) e.Cancel = cancelTab
        ' The first call is stopped by Closing and the second by CloseTab, so both pages remain.
        b.Close(True, True)
        cancelClosing = False
        b.Close(True, True)
        Assert.Equal(2, First.Pages.Count)
        cancelTab = False
        b.Close(True, True)
        ' Closing an already closed page again does nothing: enqueue is logged only once.
        b.Close(True, True)
        Assert.Equal({"enqueue b"}, _log)
        Assert.Equal({a}, First.Pages)
        Assert.Null(b.MyParentPageGroup)
        Assert.Null(b.RDPRef)
    End Sub

    <Fact>
    Public Sub DetachLeavesThePaneWithoutEnqueueAndRaisesClosed()
        Dim a = NewPage("a"), b = NewPage("b")
        First.AddPage(a, False)
        First.AddPage(b, False)
        Dim closed As Integer = 0
        AddHandler b.Closed, Sub(s, e) closed += 1
        ' Close(False, False) removes b from the group and raises Closed, but neither enqueues nor
        ' clears RDPRef, so the page can be put back.
        b.Close(False, False)
        Assert.Equal(1, closed)
        Assert.Empty(_log)
        Assert.Equal({a}, First.Pages)
        Assert.NotNull(b.RDPRef)
        Assert.True(b.Visible)
        b.UnClosePage()
        First.AddPage(b, False)
        b.RDPRef.CallClose()
        Assert.Equal({"enqueue b"}, _log)
        Dim unbound As New Page("u")
        ' A page never added to a group and with no RDPRef must close without throwing.
        unbound.Close(False, False)
    End Sub

    <Fact>
    Public Sub EmptiedPanesCollapseAndTheRootReportsWhenItIsEmpty()
        Dim a = NewPage("a"), b = NewPage("b"), c = NewPage("c")
        First.AddPage(a, False)
        First.NewTabAndPaneToTheRight(b)
        b.MyParentPageGroup.NewTabAndPaneBelow(c)
        Dim bGroup = b.MyParentPageGroup
        ' Emptying c's pane collapses the nested splitter, so b's group sits directly in the
        ' root's panel 2.
        c.MyParentPageGroup.CloseAllTabsInThisPane(False)
        Assert.Same(bGroup, _root.GetPanel2())
        b.MyParentPageGroup.NewTabAndPaneBelow(NewPage("d"))
        ' Emptying the left pane promotes the right side, b above d, to become the root's own
        ' horizontal split.
        a.MyParentPageGroup.CloseAllTabsInThisPane(False)
        Assert.True(_root.IsSplit)
        Assert.Equal(Orientation.Horizontal, _root.Orientation)
        Assert.Same(bGroup, _root.GetPanel1())
        bGroup.CloseAllTabsInThisPane(False)
        Assert.False(_root.IsSplit)
        Assert.DoesNotContain("empty", _log)
        ' Only emptying the last pane raises empty, and the root still keeps an empty page group
        ' in panel 1.
        CType(_root.GetPanel1(), PageGroup).CloseAllTabsInThisPane(False)
        Assert.Equal("empty", _log.Last())
        Assert.Empty(CType(_root.GetPanel1(), PageGroup).Pages)
        ' Each of the four closed pages, a, b, c and d, was enqueued once.
        Assert.Equal(4, _log.Where(Function(l) l.StartsWith("enqueue")).Count())
    End Sub

End Class
