''' <summary>
''' A node of the Manage Favorites folder trees that keeps the favorites folder it shows.
''' </summary>
Public Class TreeNodeFolder
    Inherits TreeNode

    Private _folder As RDPFavorites.FavoritesFolder

    ''' <summary>
    ''' TreeNode.Clone builds its copy through this constructor; the copy has no folder.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' The root node, which stands for all favorites folders.
    ''' </summary>
    Public Sub New(ByVal text As String)
        Me.New(text, My.Settings.FavoritesFolders)
    End Sub

    Public Sub New(ByVal text As String, ByVal folder As RDPFavorites.FavoritesFolder)
        MyBase.New(text)
        _folder = folder
    End Sub

    Public Function GetFolderReference() As RDPFavorites.FavoritesFolder
        Return _folder
    End Function

End Class
