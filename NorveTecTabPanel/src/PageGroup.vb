''' <summary>
''' One pane: a tab strip (titles, close glyphs, the "+" new-tab button) above a page area that
''' shows the selected page. Its events go out through the root PageGroupSplitter, with this group
''' (or the page concerned) as sender.
''' </summary>
Public Class PageGroup
    Inherits UserControl

    Private Const PlusWidth As Integer = 24
    Private _pages As New List(Of Page)
    Private _selected As Page = Nothing
    Private _strip As New Panel With {.Dock = DockStyle.Top, .Height = 24}
    Private _area As New Panel With {.Dock = DockStyle.Fill}
    Private _tabMenu As New ContextMenuStrip()
    Private _paneMenu As New ContextMenuStrip()
    Private _menuPage As Page = Nothing
    Friend UseNewTabButtonOnLeft As Boolean

    Friend Sub New(ByVal newTabButtonOnLeft As Boolean)
        Me.UseNewTabButtonOnLeft = newTabButtonOnLeft
        ' The fill panel goes in first so the top-docked strip is laid out before it.
        Me.Controls.Add(Me._area)
        Me.Controls.Add(Me._strip)
        AddHandler Me._strip.Paint, AddressOf Me.Strip_Paint
        AddHandler Me._strip.MouseUp, AddressOf Me.Strip_MouseUp
        Me._tabMenu.Items.Add("&Close Tab", Nothing, Sub() Me._menuPage.Close(True, True))
        Me._tabMenu.Items.Add("&Detach Tab (Floating)", Nothing, Sub() Me.Fire("DetachTabRequested", New TabCloseDetachEventArgs(Me._menuPage, False)))
        Me._paneMenu.Items.Add("&New Tab", Nothing, Sub() Me.Fire("AddTabRequested", EventArgs.Empty))
        Me._paneMenu.Items.Add("New Tab in New Pane to the &Right", Nothing, Sub() Me.NewTabAndPaneToTheRight(Nothing))
        Me._paneMenu.Items.Add("New Tab in New Pane to the &Left", Nothing, Sub() Me.NewTabAndPaneToTheLeft(Nothing))
        Me._paneMenu.Items.Add("New Tab in New Pane &Above", Nothing, Sub() Me.NewTabAndPaneAbove(Nothing))
        Me._paneMenu.Items.Add("New Tab in New Pane &Below", Nothing, Sub() Me.NewTabAndPaneBelow(Nothing))
        Me._paneMenu.Items.Add("Close &All Tabs in This Pane", Nothing, Sub() Me.CloseAllTabsInThisPane(True))
        Me._paneMenu.Items.Add("Close All Tabs in This Pane &Except the Active Tab", Nothing, Sub() Me.CloseAllOtherTabsExceptActiveTabInThisPane())
    End Sub

    Public ReadOnly Property Pages As List(Of Page)
        Get
            Return Me._pages
        End Get
    End Property

    Public ReadOnly Property PanelTabsSize As Size
        Get
            Return Me._strip.Size
        End Get
    End Property

    Friend ReadOnly Property PageAreaSize As Size
        Get
            Return Me._area.Size
        End Get
    End Property

    Friend ReadOnly Property SelectedPage As Page
        Get
            Return Me._selected
        End Get
    End Property

    Private Sub Fire(ByVal name As String, ByVal e As EventArgs)
        PageGroupSplitter.RootOf(Me).Fire(name, Me, e)
    End Sub

    Public Sub AddPage(ByVal p As Page, ByVal selectPage As Boolean)
        Me.InsertPage(Me._pages.Count, p, selectPage)
    End Sub

    ''' <summary>
    ''' The first page of an empty pane is selected even when selectPage is False.
    ''' </summary>
    Public Sub InsertPage(ByVal index As Integer, ByVal p As Page, ByVal selectPage As Boolean)
        Me._pages.Insert(index, p)
        p.SetParentPageGroup(Me)
        p.Visible = False
        p.Dock = DockStyle.Fill
        Me._area.Controls.Add(p)
        If selectPage OrElse Me._selected Is Nothing Then
            Me.ShowPage(p)
        Else
            Me.PanelTabsRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Shows p and hides the other pages of this pane.
    ''' </summary>
    Friend Sub ShowPage(ByVal p As Page)
        Me._selected = p
        p.Visible = True
        For Each o As Page In Me._pages
            If o IsNot p Then o.Visible = False
        Next
        Me.PanelTabsRefresh()
    End Sub

    ''' <summary>
    ''' Takes p out of this pane. A pane left empty is collapsed by its splitter (the root raises
    ''' PageGroupSplitterIsEmpty instead). When p was the active page, focus goes to its neighbour.
    ''' </summary>
    Friend Sub RemovePage(ByVal p As Page)
        Dim a As New CheckActivePageEventArgs(p)
        Me.Fire("CheckActivePage", a)
        Dim i As Integer = Me._pages.IndexOf(p)
        Me._pages.RemoveAt(i)
        p.SetParentPageGroup(Nothing)
        Me._area.Controls.Remove(p)
        ' Its next host (a floating window) shows it whether or not it was selected here.
        p.Visible = True
        If Me._pages.Count = 0 Then
            Me._selected = Nothing
            Me.PanelTabsRefresh()
            Me.MySplitter.RemovePane(Me, a.IsActive)
        ElseIf p Is Me._selected Then
            Dim n As Page = Me._pages(Math.Min(i, Me._pages.Count - 1))
            If a.IsActive Then n.RaiseSetFocusToMeEvent() Else Me.ShowPage(n)
        Else
            Me.PanelTabsRefresh()
        End If
    End Sub

    Private ReadOnly Property MySplitter As PageGroupSplitter
        Get
            Return CType(Me.Parent.Parent.Parent, PageGroupSplitter)
        End Get
    End Property

    ''' <summary>
    ''' The docked close sequence: CloseTab (if confirm; the host may cancel), EnqueueTab, then the
    ''' final close of the page.
    ''' </summary>
    Friend Sub ClosePage(ByVal p As Page, ByVal confirm As Boolean)
        Dim e As New TabCloseDetachEventArgs(p, False)
        If confirm Then
            Me.Fire("CloseTab", e)
            If e.Cancel Then Exit Sub
        End If
        Me.Fire("EnqueueTab", e)
        p.Close(False, True)
    End Sub

    ''' <summary>
    ''' ask: raise CloseAllTabs first, which the host may cancel. Without it every page closes with
    ''' no prompt. An already empty pane is collapsed.
    ''' </summary>
    Public Sub CloseAllTabsInThisPane(ByVal ask As Boolean)
        If ask Then
            Dim e As New TabCloseDetachEventArgs(Me._selected, False)
            Me.Fire("CloseAllTabs", e)
            If e.Cancel Then Exit Sub
        End If
        If Me._pages.Count = 0 Then Me.MySplitter.RemovePane(Me, False)
        For Each p As Page In Me._pages.ToArray()
            Me.ClosePage(p, False)
        Next
    End Sub

    Public Sub CloseAllOtherTabsExceptActiveTabInThisPane()
        Dim e As New TabCloseDetachEventArgs(Me._selected, False)
        Me.Fire("CloseAllTabsExceptActive", e)
        If e.Cancel Then Exit Sub
        For Each p As Page In Me._pages.ToArray()
            If p IsNot Me._selected Then Me.ClosePage(p, False)
        Next
    End Sub

    Public Sub NewTabAndPaneToTheRight(ByVal p As Page)
        Me.NewTabAndPane(p, Orientation.Vertical, False)
    End Sub

    Public Sub NewTabAndPaneToTheLeft(ByVal p As Page)
        Me.NewTabAndPane(p, Orientation.Vertical, True)
    End Sub

    Public Sub NewTabAndPaneAbove(ByVal p As Page)
        Me.NewTabAndPane(p, Orientation.Horizontal, True)
    End Sub

    Public Sub NewTabAndPaneBelow(ByVal p As Page)
        Me.NewTabAndPane(p, Orientation.Horizontal, False)
    End Sub

    ''' <summary>
    ''' Splits this pane and puts p in the new pane (before this one when newFirst). With no page,
    ''' the host is asked for an unbound one; if it gives none, nothing is split.
    ''' </summary>
    Private Sub NewTabAndPane(ByVal p As Page, ByVal o As Orientation, ByVal newFirst As Boolean)
        If p Is Nothing Then
            Dim e As New TabCloseDetachEventArgs(Nothing, False)
            Me.Fire("RequestUnboundTab", e)
            p = e.ThisPage
            If p Is Nothing Then Exit Sub
        End If
        Dim opts As New PageGroupOptions With {.UseNewTabButtonOnLeft = Me.UseNewTabButtonOnLeft}
        Me.Fire("RequestPageGroupOptions", New PageGroupOptionsEventArgs(opts))
        Dim ng As New PageGroup(opts.UseNewTabButtonOnLeft)
        Me.MySplitter.SplitPane(Me, ng, o, newFirst)
        ng.AddPage(p, True)
        p.RaiseSetFocusToMeEvent()
    End Sub

    Public Sub PanelTabsRefresh()
        Me._strip.Invalidate()
    End Sub

    Friend Sub StepPage(ByVal p As Page, ByVal direction As Integer)
        Dim n As Integer = Me._pages.Count
        Me._pages((Me._pages.IndexOf(p) + direction + n) Mod n).RaiseSetFocusToMeEvent()
    End Sub

    ''' <summary>
    ''' A wheel turned over this strip switches tabs (up: previous) and returns True.
    ''' </summary>
    Friend Function InformMouseWheel(ByVal delta As Integer, ByVal screenPt As Point) As Boolean
        If Not Me._strip.RectangleToScreen(Me._strip.ClientRectangle).Contains(screenPt) Then Return False
        If Me._selected IsNot Nothing Then Me.StepPage(Me._selected, If(delta > 0, -1, 1))
        Return True
    End Function

    Friend Sub ShowTabMenu(ByVal p As Page, ByVal at As Point?)
        Me._menuPage = p
        Dim r As Rectangle = Me.TabRects()(Me._pages.IndexOf(p))
        Me._tabMenu.Show(Me._strip, If(at, New Point(r.Left, r.Bottom)))
    End Sub

    Friend Sub ShowPaneMenu(ByVal at As Point?)
        Me._paneMenu.Show(Me._strip, If(at, New Point(0, Me._strip.Height)))
    End Sub

#Region "Tab strip"
    Private Function TabRects() As List(Of Rectangle)
        Dim rects As New List(Of Rectangle)
        Dim x As Integer = If(Me.UseNewTabButtonOnLeft, PlusWidth, 0)
        For Each p As Page In Me._pages
            Dim w As Integer = Math.Min(200, Math.Max(60, TextRenderer.MeasureText(p.Name, Me.Font).Width + 24))
            rects.Add(New Rectangle(x, 2, w, Me._strip.Height - 2))
            x += w
        Next
        Return rects
    End Function

    ''' <summary>
    ''' The "+" button in the upper-left corner, or an empty "+" tab after the last tab.
    ''' </summary>
    Private Function PlusRect() As Rectangle
        Dim x As Integer = 0
        If Not Me.UseNewTabButtonOnLeft AndAlso Me._pages.Count > 0 Then x = Me.TabRects().Last().Right
        Return New Rectangle(x, 2, PlusWidth, Me._strip.Height - 2)
    End Function

    Private Shared Function CloseGlyphRect(ByVal tab As Rectangle) As Rectangle
        Return New Rectangle(tab.Right - 14, tab.Top + (tab.Height - 8) \ 2, 8, 8)
    End Function

    Private Sub Strip_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim active As New CheckActivePageEventArgs(Me._selected)
        If Me._selected IsNot Nothing Then Me.Fire("CheckActivePage", active)
        Dim rects As List(Of Rectangle) = Me.TabRects()
        For i As Integer = 0 To Me._pages.Count - 1
            Dim r As Rectangle = rects(i)
            ' The globally active page gets a strong highlight; a pane's other selection is washed out.
            Dim back As Color = SystemColors.ControlDark
            If Me._pages(i) Is Me._selected Then back = If(active.IsActive, SystemColors.Window, SystemColors.ControlLight)
            Using b As New SolidBrush(back)
                g.FillRectangle(b, r)
            End Using
            If Me._pages(i) Is Me._selected AndAlso active.IsActive Then g.FillRectangle(SystemBrushes.Highlight, r.X, r.Y, r.Width, 3)
            g.DrawRectangle(SystemPens.ControlDarkDark, r.X, r.Y, r.Width - 1, r.Height)
            TextRenderer.DrawText(g, Me._pages(i).Name, Me.Font, New Rectangle(r.X + 4, r.Y, r.Width - 22, r.Height), SystemColors.ControlText, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
            Dim c As Rectangle = CloseGlyphRect(r)
            g.DrawLine(SystemPens.ControlText, c.Left, c.Top, c.Right, c.Bottom)
            g.DrawLine(SystemPens.ControlText, c.Left, c.Bottom, c.Right, c.Top)
        Next
        Dim pr As Rectangle = Me.PlusRect()
        g.DrawRectangle(SystemPens.ControlDark, pr.X, pr.Y, pr.Width - 1, pr.Height)
        TextRenderer.DrawText(g, "+", Me.Font, pr, SystemColors.ControlText, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub

    ''' <summary>
    ''' Left: select, close glyph, "+" or the empty strip to add. Middle: close if the host allows. Right: tab or pane menu.
    ''' </summary>
    Private Sub Strip_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim rects As List(Of Rectangle) = Me.TabRects()
        Dim i As Integer = rects.FindIndex(Function(r) r.Contains(e.Location))
        If i < 0 Then
            If e.Button = MouseButtons.Left Then Me.Fire("AddTabRequested", EventArgs.Empty)
            If e.Button = MouseButtons.Right Then Me.ShowPaneMenu(e.Location)
            Exit Sub
        End If
        Dim p As Page = Me._pages(i)
        Select Case e.Button
            Case MouseButtons.Left
                If CloseGlyphRect(rects(i)).Contains(e.Location) Then p.Close(True, True) Else p.RaiseSetFocusToMeEvent()
            Case MouseButtons.Middle
                Dim a As New YesOrNoEventArgs()
                Me.Fire("MayIMiddleClickClose", a)
                If a.Answer Then p.Close(True, True)
            Case MouseButtons.Right
                Me.ShowTabMenu(p, e.Location)
        End Select
    End Sub
#End Region
End Class
