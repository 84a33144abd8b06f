' Lists the favorites stored in one favorites folder and lets the user choose one by name. A
' favorite is listed when its encoded folder path equals the requested path, compared
' case-insensitively. After a DialogResult of OK, SelectedFavorite holds the chosen name.
Imports RDPProp

Public Class SelectFavoritesFromFolder


    Private _selectedFavorite As String = ""

    Public Sub New(ByVal path As String)
        Me.InitializeComponent()
        ' An empty path means "ROOT", and a path such as "\Servers" is prefixed to become
        ' "ROOT\Servers".
        If path = "" Then
            path = "ROOT"
        ElseIf Not Strings.Left(path, 5).ToUpper = "ROOT\" Then
            path = "ROOT" & path
        End If
        For Each rdp As RDPProp.RDPConnectionProperties In My.Settings.FavoritesCollection.FavoritesList
            If rdp.EncodedFavoriteFolderPath.ToUpper = path.ToUpper Then
                ListBoxFavorite.Items.Add(rdp.FavoriteName)
            End If
        Next
    End Sub


    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Also handles a double-click on the list, so double-clicking an item selects it like the
    ''' button does.
    ''' </summary>
    Private Sub ButtonSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelect.Click, ListBoxFavorite.DoubleClick
        If (Me.ListBoxFavorite.SelectedItems.Count > 0) Then
            _selectedFavorite = CType(Me.ListBoxFavorite.SelectedItem, String)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show( _
                "No favorite is currently selected.  Please select a favorite or click cancel.", _
                "No favorite selected", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Stop)
        End If
    End Sub

    Public ReadOnly Property SelectedFavorite() As String
        Get
            ' Stays empty unless the dialog closed with OK.
            Return _selectedFavorite
        End Get
    End Property
End Class
