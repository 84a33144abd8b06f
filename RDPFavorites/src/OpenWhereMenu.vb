''' <summary>
''' The context menu of a favorites menu item: one entry for each place the item can be opened in.
''' </summary>
Friend Module OpenWhereMenu

    ''' <summary>
    ''' Shows texts as a menu beside item. chosen gets the index of the entry clicked; closed runs
    ''' when the menu closes, whether or not an entry was clicked.
    ''' </summary>
    Friend Sub Show(ByVal item As ToolStripItem, ByVal texts As String(), ByVal chosen As Action(Of Integer), ByVal closed As Action)
        Dim menu As New ContextMenuStrip()
        For i As Integer = 0 To texts.Length - 1
            Dim index As Integer = i
            menu.Items.Add(texts(i), Nothing, Sub(sender, e) chosen(index))
        Next
        AddHandler menu.Closed, Sub(sender, e) closed()
        menu.Show(item.Owner, New Point(item.Bounds.Right, item.Bounds.Top))
    End Sub

End Module
