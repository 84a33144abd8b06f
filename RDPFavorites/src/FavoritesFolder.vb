Imports System.Collections.ObjectModel
Imports System.Xml.Serialization

''' <summary>
''' One favorites folder and its subfolders (the setting FavoritesFolders holds the root, named
''' "ROOT"). A folder knows its parent, which gives its path; the parent link is not stored, but
''' the Children list sets it for every folder added, also when XmlSerializer loads the tree.
''' </summary>
Public Class FavoritesFolder

    Private _parent As FavoritesFolder
    Private ReadOnly _children As New ChildList(Me)

    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String)
        FolderName = name
    End Sub

    Public Property FolderName As String = ""

    Public ReadOnly Property Children() As ChildList
        Get
            Return _children
        End Get
    End Property

    Public ReadOnly Property ChildrenCount() As Integer
        Get
            Return _children.Count
        End Get
    End Property

    Public Function Child(ByVal index As Integer) As FavoritesFolder
        Return _children(index)
    End Function

    ''' <summary>
    ''' Adds a subfolder and returns its index, or -1 when the name is empty, holds the path
    ''' separator "\", or matches a subfolder already there (ignoring case and outer white space).
    ''' The name is kept as given.
    ''' </summary>
    Public Function AddChild(ByVal name As String) As Integer
        If name.Trim.Length = 0 OrElse name.Contains("\") Then Return -1
        For Each existing As FavoritesFolder In _children
            If String.Equals(existing.FolderName.Trim, name.Trim, StringComparison.OrdinalIgnoreCase) Then Return -1
        Next
        _children.Add(New FavoritesFolder(name))
        Return _children.Count - 1
    End Function

    ''' <summary>
    ''' The index of that very folder among the children, or -1.
    ''' </summary>
    Public Function ChildIndexOf(ByVal folder As FavoritesFolder) As Integer
        Return _children.IndexOf(folder)
    End Function

    ''' <summary>
    ''' An index of -1 (no such child) removes nothing.
    ''' </summary>
    Public Sub RemoveChild(ByVal index As Integer)
        If index > -1 Then _children.RemoveAt(index)
    End Sub

    ''' <summary>
    ''' The folder names from the root down to this folder, e.g. {"ROOT", "Servers", "Lab"}.
    ''' below holds the names under this folder that are appended; callers pass Nothing.
    ''' </summary>
    Public Function PathArray(Optional ByVal below As String() = Nothing) As String()
        Dim path As New List(Of String)
        path.Add(FolderName)
        If below IsNot Nothing Then path.AddRange(below)
        If _parent Is Nothing Then Return path.ToArray()
        Return _parent.PathArray(path.ToArray())
    End Function

    ''' <summary>
    ''' Sets the parent link of every folder under root again.
    ''' </summary>
    Public Shared Sub RestoreParents(ByVal root As FavoritesFolder)
        For Each folder As FavoritesFolder In root.Children
            folder._parent = root
            RestoreParents(folder)
        Next
    End Sub

    ''' <summary>
    ''' The folder under root whose path equals path, ignoring case. path(index) is matched against
    ''' root itself, so {"ROOT", "Servers"} with the root folder and index 0 gives ROOT\Servers.
    ''' Nothing when no folder has that path.
    ''' </summary>
    Public Shared Function GetFolderNodeFromPathArray(ByVal path As String(), ByVal root As FavoritesFolder, ByVal index As Integer) As FavoritesFolder
        If path Is Nothing OrElse root Is Nothing OrElse index >= path.Length Then Return Nothing
        If Not String.Equals(path(index), root.FolderName, StringComparison.OrdinalIgnoreCase) Then Return Nothing
        If index = path.Length - 1 Then Return root
        For Each folder As FavoritesFolder In root.Children
            Dim found As FavoritesFolder = GetFolderNodeFromPathArray(path, folder, index + 1)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The subfolders of one folder. Adding a folder makes the owner its parent.
    ''' </summary>
    Public Class ChildList
        Inherits Collection(Of FavoritesFolder)

        Private ReadOnly _owner As FavoritesFolder

        Friend Sub New(ByVal owner As FavoritesFolder)
            _owner = owner
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As FavoritesFolder)
            item._parent = _owner
            MyBase.InsertItem(index, item)
        End Sub
    End Class

End Class
