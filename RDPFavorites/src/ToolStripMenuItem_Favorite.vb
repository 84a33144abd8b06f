Imports RDPProp

''' <summary>
''' A favorite in the favorites menu. A click opens it as the host's options say; the right mouse
''' button or the context menu key offers the other places to open it.
''' </summary>
Public NotInheritable Class ToolStripMenuItem_Favorite
    Inherits ToolStripMenuItem

    ''' <summary>
    ''' e.FavoriteProperties is a copy, so changes made by a tab do not reach the favorite.
    ''' </summary>
    Public Event Click_LaunchFavorite(ByVal sender As Object, ByVal e As EventArgsLaunchFavorite)

    ''' <summary>
    ''' Raised when the item's context menu closes.
    ''' </summary>
    Public Event Click_ContextMenuOpened(ByVal sender As Object, ByVal e As EventArgsLaunchFavorite)

    Private ReadOnly _properties As RDPConnectionProperties
    Private _rightButton As Boolean

    Public Sub New(ByVal properties As RDPConnectionProperties)
        MyBase.New(properties.FavoriteName)
        _properties = properties
    End Sub

    Public ReadOnly Property FavoriteProperties() As RDPConnectionProperties
        Get
            Return _properties
        End Get
    End Property

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        _rightButton = (e.Button = MouseButtons.Right)
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If e.Button = MouseButtons.Right Then ShowChoices(False)
    End Sub

    ''' <summary>
    ''' A click made with the right mouse button (some toolkits raise one) only opens the context
    ''' menu; the flag is cleared when that menu closes.
    ''' </summary>
    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        MyBase.OnClick(e)
        If Not _rightButton Then Launch(EventArgsLaunchFavorite.RDPOpenWhere.NewTabInActivePaneResetInProgress, False)
        _rightButton = False
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        If Me.Selected AndAlso (keyData = Keys.Apps OrElse keyData = (Keys.Shift Or Keys.F10)) Then
            ShowChoices(True)
            Return True
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' The entries are the RDPOpenWhere values after the plain click's, in order.
    ''' </summary>
    Private Sub ShowChoices(ByVal byKeyboard As Boolean)
        OpenWhereMenu.Show(Me, New String() {"Open in the active tab", "Open in a new tab", "Open in a new pane to the right", "Open in a new pane to the left", "Open in a new pane above", "Open in a new pane below", "Open in a new floating pane"}, _
            Sub(index) Launch(CType(index + 1, EventArgsLaunchFavorite.RDPOpenWhere), byKeyboard), _
            Sub()
                _rightButton = False
                RaiseEvent Click_ContextMenuOpened(Me, New EventArgsLaunchFavorite(_properties, EventArgsLaunchFavorite.RDPOpenWhere.NewTabInActivePaneResetInProgress, byKeyboard))
            End Sub)
    End Sub

    Private Sub Launch(ByVal openWhere As EventArgsLaunchFavorite.RDPOpenWhere, ByVal byKeyboard As Boolean)
        RaiseEvent Click_LaunchFavorite(Me, New EventArgsLaunchFavorite(New RDPConnectionProperties(_properties), openWhere, byKeyboard))
    End Sub

End Class
