''' <summary>
''' Screen captures of a tab's page, taken from the screen so the session's own drawing is included.
''' </summary>
Public Class RDPScreenCap

    ''' <summary>
    ''' The page's client area as it is on screen, or Nothing when it cannot be captured.
    ''' </summary>
    Public Shared Function GetSnapshotOfTabPane(ByVal page As Control) As Bitmap
        Try
            Dim bmp As New Bitmap(page.ClientSize.Width, page.ClientSize.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.CopyFromScreen(page.PointToScreen(Point.Empty), Point.Empty, page.ClientSize)
            End Using
            Return bmp
        Catch
            Return Nothing
        End Try
    End Function

    Public Shared Sub SnapshotToClipboard(ByVal page As Control)
        ' The clipboard keeps the bitmap, so it is not disposed here.
        Dim bmp As Bitmap = GetSnapshotOfTabPane(page)
        If bmp IsNot Nothing Then Clipboard.SetImage(bmp)
    End Sub

End Class
