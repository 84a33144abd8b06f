Imports System.IO
Imports System.Xml.Serialization
Imports RDPProp

''' <summary>
''' Writes the favorites, with their folder paths, to an XML file that ImportFavorites reads back.
''' </summary>
Public Class ExportFavorites

    Private ReadOnly _favorites As Favorites
    Private ReadOnly _savePasswords As Boolean

    ''' <summary>
    ''' With savePasswords False the file holds no passwords.
    ''' </summary>
    Public Sub New(ByVal favorites As Favorites, ByVal savePasswords As Boolean)
        InitializeComponent()
        _favorites = favorites
        _savePasswords = savePasswords
    End Sub

    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        If SaveFileDialogExport.ShowDialog() = Windows.Forms.DialogResult.OK Then TextBoxFileName.Text = SaveFileDialogExport.FileName
    End Sub

    ''' <summary>
    ''' Passwords are written only while RDPConnectionProperties.SavePasswords is True, so the flag
    ''' follows this export's choice while the file is written and is put back afterwards.
    ''' </summary>
    Private Sub ButtonExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExport.Click
        Dim globalChoice As Boolean = RDPConnectionProperties.SavePasswords
        RDPConnectionProperties.SavePasswords = _savePasswords
        Try
            Dim serializer As New XmlSerializer(GetType(Favorites))
            Using writer As New StreamWriter(TextBoxFileName.Text)
                serializer.Serialize(writer, _favorites)
            End Using
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show("The favorites could not be exported. Details: " & ex.Message, "Cannot export favorites", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            RDPConnectionProperties.SavePasswords = globalChoice
        End Try
    End Sub

End Class
