''' <summary>
''' A tree whose nodes have a check state drawn as a state image. A click on the state image toggles
''' the node and its subtree, updates its parents (mixed children give Indeterminate) and raises
''' AfterCheck. Disabled nodes never change.
''' </summary>
Public Class TriStateTreeView
    Inherits TreeView

    ''' <summary>
    ''' Each value is the index of its image in StateImageList.
    ''' </summary>
    Public Enum TriState
        Unchecked = 0
        Checked = 1
        Indeterminate = 2
        Disabled = 3
    End Enum

    Public Sub New()
        Me.StateImageList = New ImageList
        Me.StateImageList.Images.Add(My.Resources.Tristate_unchecked)
        Me.StateImageList.Images.Add(My.Resources.Tristate_checked)
        Me.StateImageList.Images.Add(My.Resources.Tristate_indeterminate)
        Me.StateImageList.Images.Add(My.Resources.Tristate_None)
    End Sub

    ''' <summary>
    ''' A node that was never set (StateImageIndex -1) counts as Unchecked.
    ''' </summary>
    Public Function GetTristate(ByVal node As TreeNode) As TriState
        Return CType(Math.Max(node.StateImageIndex, 0), TriState)
    End Function

    Public Sub SetTristate(ByVal node As TreeNode, ByVal state As TriState)
        node.StateImageIndex = state
    End Sub

    ''' <summary>
    ''' Gives every node without a state the Unchecked image once the nodes are in place.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        SetUnsetNodes(Me.Nodes)
    End Sub

    Private Sub SetUnsetNodes(ByVal nodes As TreeNodeCollection)
        For Each node As TreeNode In nodes
            SetTristate(node, GetTristate(node))
            SetUnsetNodes(node.Nodes)
        Next
    End Sub

    Protected Overrides Sub OnNodeMouseClick(ByVal e As TreeNodeMouseClickEventArgs)
        MyBase.OnNodeMouseClick(e)
        ' The state image sits just left of the node's text bounds.
        If e.X >= e.Node.Bounds.Left OrElse e.X < e.Node.Bounds.Left - Me.StateImageList.ImageSize.Width Then Exit Sub
        If GetTristate(e.Node) = TriState.Disabled Then Exit Sub
        SetSubtree(e.Node, If(GetTristate(e.Node) = TriState.Checked, TriState.Unchecked, TriState.Checked))
        Dim parent As TreeNode = e.Node.Parent
        Do While parent IsNot Nothing AndAlso GetTristate(parent) <> TriState.Disabled
            Dim states = parent.Nodes.Cast(Of TreeNode).Select(AddressOf GetTristate).Where(Function(s) s <> TriState.Disabled).Distinct().ToList()
            SetTristate(parent, If(states.Count = 1, states(0), TriState.Indeterminate))
            parent = parent.Parent
        Loop
        OnAfterCheck(New TreeViewEventArgs(e.Node, TreeViewAction.ByMouse))
    End Sub

    Private Sub SetSubtree(ByVal node As TreeNode, ByVal state As TriState)
        If GetTristate(node) = TriState.Disabled Then Exit Sub
        SetTristate(node, state)
        For Each child As TreeNode In node.Nodes
            SetSubtree(child, state)
        Next
    End Sub

End Class
