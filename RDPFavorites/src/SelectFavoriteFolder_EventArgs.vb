''' <summary>
''' Asks the host for the folder that imported favorites go to. Cancel stops the import.
''' </summary>
Public Class SelectFavoriteFolder_EventArgs
    Inherits System.ComponentModel.CancelEventArgs

    ''' <summary>
    ''' The folder, encoded as RDPConnectionProperties.EncodePathArray does; the root folder until
    ''' the host sets it.
    ''' </summary>
    Public Property EncodedFavoriteFolderPath As String = RDPProp.RDPConnectionProperties.EncodePathArray(RDPProp.RDPConnectionProperties.GetDefaultRootPath())

End Class
