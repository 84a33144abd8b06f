''' <summary>
''' A favorites folder in the favorites menu; its drop-down holds the folder's contents. The right
''' mouse button or the context menu key offers to open every favorite directly in the folder.
''' </summary>
Public NotInheritable Class ToolStripMenuItem_Folder
    Inherits ToolStripMenuItem

    Public Event Click_LaunchFolder(ByVal sender As Object, ByVal e As EventArgsLaunchFolder)

    ''' <summary>
    ''' Raised when the item's context menu closes.
    ''' </summary>
    Public Event Click_ContextMenuOpened(ByVal sender As Object, ByVal e As EventArgsLaunchFolder)

    Private ReadOnly _encodedFolderPath As String

    Public Sub New(ByVal encodedFolderPath As String, ByVal folderName As String)
        MyBase.New(folderName)
        Name = folderName
        _encodedFolderPath = encodedFolderPath
    End Sub

    Public ReadOnly Property EncodedFolderPath() As String
        Get
            Return _encodedFolderPath
        End Get
    End Property

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If e.Button = MouseButtons.Right Then ShowChoices(False)
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If Me.Selected AndAlso (keyData = Keys.Apps OrElse keyData = (Keys.Shift Or Keys.F10)) Then
            ShowChoices(True)
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' The entries are the RDPOpenWhere values in order.
    ''' </summary>
    Private Sub ShowChoices(ByVal byKeyboard As Boolean)
        OpenWhereMenu.Show(Me, New String() {"Open all in new tabs", "Open all in a new pane to the right", "Open all in a new pane to the left", "Open all in a new pane above", "Open all in a new pane below"}, _
            Sub(index) RaiseEvent Click_LaunchFolder(Me, New EventArgsLaunchFolder(_encodedFolderPath, CType(index, EventArgsLaunchFolder.RDPOpenWhere), byKeyboard)), _
            Sub() RaiseEvent Click_ContextMenuOpened(Me, New EventArgsLaunchFolder(_encodedFolderPath, EventArgsLaunchFolder.RDPOpenWhere.NewTabInActivePane, byKeyboard)))
    End Sub

End Class
