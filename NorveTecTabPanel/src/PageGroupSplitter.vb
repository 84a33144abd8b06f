''' <summary>
''' A pane tree. Each of its two panels holds one PageGroup or one nested splitter; a nested
''' splitter is always split. A new splitter is unsplit with one empty PageGroup in Panel1. Only
''' the root raises the events below: groups, pages and nested splitters hand theirs to it (Fire)
''' with the original sender.
''' </summary>
Public Class PageGroupSplitter
    Inherits UserControl

    Private _split As New SplitContainer With {.Dock = DockStyle.Fill, .Panel1MinSize = 0, .Panel2MinSize = 0}
    Private _options As PageGroupOptions
    Private _lastGroup As PageGroup = Nothing

    Public Event AddTabRequested(ByVal sender As Object, ByVal e As EventArgs)
    Public Event CloseTab(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Public Event CloseAllTabs(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Public Event CloseAllTabsExceptActive(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Public Event DetachTabRequested(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Public Event SetFocusToThisPage(ByVal sender As Object, ByVal e As EventArgs)
    Public Event PageReceivedFocus(ByVal sender As Object, ByVal e As EventArgs)
    Public Event CheckActivePage(ByVal sender As Object, ByVal e As CheckActivePageEventArgs)
    Public Event EnqueueTab(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Public Event RequestUnboundTab(ByVal sender As Object, ByVal e As TabCloseDetachEventArgs)
    Public Event MayIMiddleClickClose(ByVal sender As Object, ByVal e As YesOrNoEventArgs)
    Public Event RequestPageGroupOptions(ByVal sender As Object, ByVal e As PageGroupOptionsEventArgs)
    Public Event PageGroupSplitterIsEmpty(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RequestAppWindowSize(ByVal sender As Object, ByVal e As Global.RDPControl.RDPControlEventArgs_RequestAppWindowSize)

    Public Sub New(ByVal options As PageGroupOptions)
        Me.New(options, New PageGroup(options.UseNewTabButtonOnLeft), Nothing)
    End Sub

    Private Sub New(ByVal options As PageGroupOptions, ByVal content1 As Control, ByVal content2 As Control)
        Me._options = options
        Me.Controls.Add(Me._split)
        SetContent(Me._split.Panel1, content1)
        If content2 Is Nothing Then
            Me._split.Panel2Collapsed = True
        Else
            SetContent(Me._split.Panel2, content2)
        End If
    End Sub

    Private Shared Sub SetContent(ByVal panel As Control, ByVal content As Control)
        panel.Controls.Clear()
        content.Dock = DockStyle.Fill
        panel.Controls.Add(content)
    End Sub

    ''' <summary>
    ''' False collapses Panel2.
    ''' </summary>
    Public Property IsSplit As Boolean
        Get
            Return Not Me._split.Panel2Collapsed
        End Get
        Set(ByVal value As Boolean)
            Me._split.Panel2Collapsed = Not value
        End Set
    End Property

    ''' <summary>
    ''' Vertical puts the panes side by side.
    ''' </summary>
    Public Property Orientation As Orientation
        Get
            Return Me._split.Orientation
        End Get
        Set(ByVal value As Orientation)
            Me._split.Orientation = value
        End Set
    End Property

    Public Function GetPanel1() As Control
        Return Me._split.Panel1.Controls(0)
    End Function

    Public Function GetPanel2() As Control
        If Me._split.Panel2.Controls.Count = 0 Then Return Nothing
        Return Me._split.Panel2.Controls(0)
    End Function

    ''' <summary>
    ''' Pushes the option to every pane of the tree and repaints their strips.
    ''' </summary>
    Public Property UseNewTabButtonLeft As Boolean
        Get
            Return Me._options.UseNewTabButtonOnLeft
        End Get
        Set(ByVal value As Boolean)
            Me._options.UseNewTabButtonOnLeft = value
            For Each g As PageGroup In Me.Groups()
                g.UseNewTabButtonOnLeft = value
                g.PanelTabsRefresh()
            Next
        End Set
    End Property

    ''' <summary>
    ''' Focuses the selected page of the last focused pane, or of the first pane.
    ''' </summary>
    Public Sub SetFocusFromTopControl()
        Dim groups As List(Of PageGroup) = Me.Groups()
        Dim g As PageGroup = If(groups.Contains(Me._lastGroup), Me._lastGroup, groups(0))
        If g.SelectedPage IsNot Nothing Then g.SelectedPage.Focus()
    End Sub

    ''' <summary>
    ''' True when screenPt is over a tab strip of this tree, whose pane then switches tabs.
    ''' </summary>
    Public Function InformMouseWheel(ByVal delta As Integer, ByVal screenPt As Point) As Boolean
        For Each g As PageGroup In Me.Groups()
            If g.InformMouseWheel(delta, screenPt) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Every PageGroup of this tree, Panel1 before Panel2.
    ''' </summary>
    Friend Function Groups() As List(Of PageGroup)
        Dim list As New List(Of PageGroup)
        For Each c As Control In {Me.GetPanel1(), Me.GetPanel2()}
            If TypeOf c Is PageGroup Then
                list.Add(CType(c, PageGroup))
            ElseIf TypeOf c Is PageGroupSplitter Then
                list.AddRange(CType(c, PageGroupSplitter).Groups())
            End If
        Next
        Return list
    End Function

    ''' <summary>
    ''' The outermost splitter above c.
    ''' </summary>
    Friend Shared Function RootOf(ByVal c As Control) As PageGroupSplitter
        Dim root As PageGroupSplitter = Nothing
        While c IsNot Nothing
            If TypeOf c Is PageGroupSplitter Then root = CType(c, PageGroupSplitter)
            c = c.Parent
        End While
        Return root
    End Function

    Friend Sub Fire(ByVal name As String, ByVal sender As Object, ByVal e As EventArgs)
        Select Case name
            Case "AddTabRequested" : RaiseEvent AddTabRequested(sender, e)
            Case "CloseTab" : RaiseEvent CloseTab(sender, e)
            Case "CloseAllTabs" : RaiseEvent CloseAllTabs(sender, e)
            Case "CloseAllTabsExceptActive" : RaiseEvent CloseAllTabsExceptActive(sender, e)
            Case "DetachTabRequested" : RaiseEvent DetachTabRequested(sender, e)
            Case "SetFocusToThisPage"
                Me._lastGroup = CType(sender, Page).MyParentPageGroup
                RaiseEvent SetFocusToThisPage(sender, e)
            Case "PageReceivedFocus"
                Me._lastGroup = CType(sender, Page).MyParentPageGroup
                RaiseEvent PageReceivedFocus(sender, e)
            Case "CheckActivePage" : RaiseEvent CheckActivePage(sender, e)
            Case "EnqueueTab" : RaiseEvent EnqueueTab(sender, e)
            Case "RequestUnboundTab" : RaiseEvent RequestUnboundTab(sender, e)
            Case "MayIMiddleClickClose" : RaiseEvent MayIMiddleClickClose(sender, e)
            Case "RequestPageGroupOptions" : RaiseEvent RequestPageGroupOptions(sender, e)
            Case "RequestAppWindowSize" : RaiseEvent RequestAppWindowSize(sender, e)
            Case "PageGroupSplitterIsEmpty" : RaiseEvent PageGroupSplitterIsEmpty(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Puts newGroup beside g (before it when newFirst). An unsplit splitter splits itself; a split
    ''' one puts a nested splitter holding both where g was.
    ''' </summary>
    Friend Sub SplitPane(ByVal g As PageGroup, ByVal newGroup As PageGroup, ByVal o As Orientation, ByVal newFirst As Boolean)
        Dim first As Control = If(newFirst, newGroup, g)
        Dim second As Control = If(newFirst, g, newGroup)
        If Me.IsSplit Then
            Dim panel As Control = g.Parent
            Dim nested As New PageGroupSplitter(Me._options, first, second)
            nested.Orientation = o
            SetContent(panel, nested)
            nested.SplitInHalf()
        Else
            Me.Orientation = o
            SetContent(Me._split.Panel1, first)
            SetContent(Me._split.Panel2, second)
            Me.IsSplit = True
            Me.SplitInHalf()
        End If
    End Sub

    Private Sub SplitInHalf()
        Dim d As Integer = If(Me.Orientation = Orientation.Vertical, Me._split.Width, Me._split.Height) \ 2
        If d > Me._split.SplitterWidth Then Me._split.SplitterDistance = d
    End Sub

    ''' <summary>
    ''' Called when pane g has emptied. The root's only pane stays (empty) and the root raises
    ''' PageGroupSplitterIsEmpty. Otherwise the sibling takes this splitter's place: in the parent
    ''' for a nested splitter; for the root, its panels (sibling splitter) or Panel1 (sibling pane).
    ''' </summary>
    Friend Sub RemovePane(ByVal g As PageGroup, ByVal wasActive As Boolean)
        Dim root As PageGroupSplitter = RootOf(Me)
        If Not Me.IsSplit Then
            root.Fire("PageGroupSplitterIsEmpty", root, EventArgs.Empty)
            Exit Sub
        End If
        Dim sibling As Control = If(Me.GetPanel1() Is g, Me.GetPanel2(), Me.GetPanel1())
        If Me IsNot root Then
            SetContent(Me.Parent, sibling)
            Me.Dispose()
        ElseIf TypeOf sibling Is PageGroupSplitter Then
            Dim s As PageGroupSplitter = CType(sibling, PageGroupSplitter)
            Dim c1 As Control = s.GetPanel1(), c2 As Control = s.GetPanel2()
            Me.Orientation = s.Orientation
            SetContent(Me._split.Panel1, c1)
            SetContent(Me._split.Panel2, c2)
            s.Dispose()
            Me.SplitInHalf()
        Else
            SetContent(Me._split.Panel1, sibling)
            Me._split.Panel2.Controls.Clear()
            Me.IsSplit = False
        End If
        g.Dispose()
        If wasActive Then
            Dim next1 As PageGroup = If(TypeOf sibling Is PageGroup, CType(sibling, PageGroup), CType(sibling, PageGroupSplitter).Groups()(0))
            If next1.SelectedPage IsNot Nothing Then next1.SelectedPage.RaiseSetFocusToMeEvent()
        End If
    End Sub
End Class
