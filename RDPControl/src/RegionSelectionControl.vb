''' <summary>
''' Overlay that RDPControl.CallScreenRegionCapture lays over its tab. The host puts a snapshot of the tab into
''' BackgroundImage (drawn centred, or scrolled when larger); the user drags a rectangle over it, and that part of the
''' snapshot goes to the clipboard. Esc cancels. Either way the overlay closes itself.
''' </summary>
Public Class RegionSelectionControl
    Inherits UserControl

    Private _start As Point
    Private _selection As Rectangle
    Private _dragging As Boolean = False

    Public Sub New()
        Me.DoubleBuffered = True
        Me.Cursor = Cursors.Cross
    End Sub

    ''' <summary>Removes and disposes the overlay, then lets the RDPControl under it update its buttons and menus.</summary>
    Public Sub Close()
        Dim owner As RDPControl = TryCast(Me.Parent, RDPControl)
        Me.Dispose()
        If owner IsNot Nothing Then owner.UpdateToolStripAndMenus(True)
    End Sub

    ''' <summary>Where the snapshot's top-left corner lies in client coordinates.</summary>
    Private Function ImageOrigin() As Point
        Dim d As Rectangle = Me.DisplayRectangle
        Return New Point(d.X + Math.Max(0, (d.Width - Me.BackgroundImage.Width) \ 2), d.Y + Math.Max(0, (d.Height - Me.BackgroundImage.Height) \ 2))
    End Function

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        e.Graphics.Clear(Me.BackColor)
        If Me.BackgroundImage IsNot Nothing Then e.Graphics.DrawImageUnscaled(Me.BackgroundImage, Me.ImageOrigin())
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If _dragging Then e.Graphics.DrawRectangle(Pens.Red, _selection)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        If e.Button = MouseButtons.Left AndAlso Me.BackgroundImage IsNot Nothing Then
            _dragging = True
            _start = e.Location
            _selection = Rectangle.Empty
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If _dragging Then
            _selection = Rectangle.FromLTRB(Math.Min(_start.X, e.X), Math.Min(_start.Y, e.Y), Math.Max(_start.X, e.X), Math.Max(_start.Y, e.Y))
            Me.Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If Not _dragging Then Exit Sub
        _dragging = False
        Dim o As Point = Me.ImageOrigin()
        Dim src As Rectangle = Rectangle.Intersect(New Rectangle(_selection.X - o.X, _selection.Y - o.Y, _selection.Width, _selection.Height), New Rectangle(Point.Empty, Me.BackgroundImage.Size))
        If src.Width > 0 AndAlso src.Height > 0 Then
            ' The clipboard keeps the bitmap (Mono reads it whenever the clipboard is asked), so it is not disposed.
            Dim bmp As New Bitmap(src.Width, src.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.DrawImage(Me.BackgroundImage, New Rectangle(0, 0, src.Width, src.Height), src, GraphicsUnit.Pixel)
            End Using
            Clipboard.SetImage(bmp)
        End If
        Me.Close()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If keyData = Keys.Escape Then
            Me.Close()
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
End Class
