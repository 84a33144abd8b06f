Imports System.Xml.Serialization
Imports RDPProp

''' <summary>
''' All favorites (the setting FavoritesCollection). Each favorite is an RDPConnectionProperties
''' whose EncodedFavoriteFolderPath names its folder, so the list itself is flat.
''' </summary>
Public Class Favorites

    ''' <summary>
    ''' The live list: callers change it directly, and XmlSerializer fills it on load.
    ''' </summary>
    Public Property FavoritesList As New List(Of RDPConnectionProperties)

    ''' <summary>
    ''' A new list of the same objects ordered by display name, ignoring case, so a favorite found
    ''' here can be changed or removed from FavoritesList.
    ''' </summary>
    <XmlIgnore()> Public ReadOnly Property SortedFavoritesList() As List(Of RDPConnectionProperties)
        Get
            Return FavoritesList.OrderBy(Function(f) f.FavoriteName, StringComparer.CurrentCultureIgnoreCase).ToList()
        End Get
    End Property

    ''' <summary>
    ''' Follows the global "save passwords" choice. While False, saving the settings (or
    ''' exporting) writes no password of any connection.
    ''' </summary>
    <XmlIgnore()> Public Property SavePasswords() As Boolean
        Get
            Return RDPConnectionProperties.SavePasswords
        End Get
        Set(ByVal value As Boolean)
            RDPConnectionProperties.SavePasswords = value
        End Set
    End Property

    Public Sub Add(ByVal favorite As RDPConnectionProperties)
        FavoritesList.Add(favorite)
    End Sub

    ''' <summary>
    ''' Removes that very object; a favorite not in the list is ignored.
    ''' </summary>
    Public Sub Remove(ByVal favorite As RDPConnectionProperties)
        FavoritesList.Remove(favorite)
    End Sub

End Class
