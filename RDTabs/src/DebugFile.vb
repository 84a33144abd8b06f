''' <summary>
''' Appends a UTC-timestamped line to a fixed debug text file on the user's desktop using ASCII.
''' </summary>
Public Class DebugFile

    Public Shared Sub WriteEntry(ByVal msg As String)
        My.Computer.FileSystem.WriteAllText( _
                My.Computer.FileSystem.SpecialDirectories.Desktop + "\RDTABS_DEBUG.TXT", _
                DateTime.UtcNow.ToString() + " - " + msg + vbCrLf, _
                True, System.Text.Encoding.ASCII)
    End Sub

End Class
