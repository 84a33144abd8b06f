Imports System.IO
Imports System.Xml.Serialization
Imports RDPProp

''' <summary>
''' Reads favorites from a file written by ExportFavorites, or one favorite from an .rdp file.
''' The caller merges FavoritesToImport into its favorites as OverwriteMode says.
''' </summary>
Public Class ImportFavorites

    ''' <summary>
    ''' What to do with an imported favorite whose name is already used in its folder.
    ''' </summary>
    Public Enum FavoriteOverwriteMode
        AskEachTime
        Overwrite
        DoNotOverwrite
    End Enum

    ''' <summary>
    ''' Raised for an .rdp file, to learn the folder its favorite goes to.
    ''' </summary>
    Public Event SelectFavoriteFolder(ByVal sender As Object, ByVal e As SelectFavoriteFolder_EventArgs)

    ''' <summary>
    ''' Raised for an .rdp file: the file's settings are applied to a copy of these.
    ''' </summary>
    Public Event GetDefaultConnectionProperties(ByVal sender As Object, ByVal e As GetDefaultConnectionProperties_EventArgs)

    Private _favoritesToImport As Favorites

    ''' <summary>
    ''' The favorites read, once the dialog has returned OK.
    ''' </summary>
    Public ReadOnly Property FavoritesToImport() As Favorites
        Get
            Return _favoritesToImport
        End Get
    End Property

    Public ReadOnly Property OverwriteMode() As FavoriteOverwriteMode
        Get
            If RadioButtonOverwrite.Checked Then Return FavoriteOverwriteMode.Overwrite
            If RadioButtonDoNotOverwrite.Checked Then Return FavoriteOverwriteMode.DoNotOverwrite
            Return FavoriteOverwriteMode.AskEachTime
        End Get
    End Property

    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        If OpenFileDialogImport.ShowDialog() = Windows.Forms.DialogResult.OK Then TextBoxFileName.Text = OpenFileDialogImport.FileName
    End Sub

    ''' <summary>
    ''' A file that cannot be read keeps the dialog open. Favorites without a display name are
    ''' left out, with a warning, since a favorite is known by its name within its folder.
    ''' </summary>
    Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        Dim imported As Favorites
        Try
            If Path.GetExtension(TextBoxFileName.Text).ToLower = ".rdp" Then
                imported = ReadRDPFile(TextBoxFileName.Text)
                If imported Is Nothing Then Exit Sub
            Else
                Dim serializer As New XmlSerializer(GetType(Favorites))
                Using reader As New StreamReader(TextBoxFileName.Text)
                    imported = CType(serializer.Deserialize(reader), Favorites)
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show("The file could not be read. Details: " & ex.Message, "Cannot import favorites", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Dim unnamed As List(Of RDPConnectionProperties) = imported.FavoritesList.FindAll(Function(f) f.FavoriteName.Length = 0)
        For Each favorite As RDPConnectionProperties In unnamed
            imported.Remove(favorite)
        Next
        If unnamed.Count > 0 Then
            MessageBox.Show(unnamed.Count & " favorite(s) without a display name were left out.", "Import favorites", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        _favoritesToImport = imported
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' An .rdp file holds one connection. It starts from the host's default connection and goes
    ''' to the folder the host picks. Nothing when the host cancels the folder choice.
    ''' </summary>
    Private Function ReadRDPFile(ByVal fileName As String) As Favorites
        Dim defaults As New GetDefaultConnectionProperties_EventArgs()
        RaiseEvent GetDefaultConnectionProperties(Me, defaults)
        Dim folder As New SelectFavoriteFolder_EventArgs()
        RaiseEvent SelectFavoriteFolder(Me, folder)
        If folder.Cancel Then Return Nothing

        Dim result As New Favorites()
        ' ImportRDPFile works on its own copy of the defaults.
        Using reader As New RDPImport.ImportRDPFile(If(defaults.DefaultConnectionProperties, New RDPConnectionProperties()))
            reader.ImportSettings(fileName)
            reader.ConnectionProperties.EncodedFavoriteFolderPath = folder.EncodedFavoriteFolderPath
            result.Add(reader.ConnectionProperties)
        End Using
        Return result
    End Function

End Class
