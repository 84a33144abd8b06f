''' <summary>
''' One thumbnail of the chooser: the scaled image, its title below, a frame when it is the active tab, and
''' highlights for the mouse hover and the keyboard selection.
''' </summary>
Public Class ThumbnailItem
    Inherits Control

    Private Const TitleHeight As Integer = 20
    Private ReadOnly _objectReference As Object
    Private ReadOnly _image As Bitmap
    Private ReadOnly _isActive As Boolean
    Private _hover As Boolean
    Private _keyboardSelected As Boolean

    Friend Sub New(ByVal obj As Object, ByVal image As Bitmap, ByVal title As String, ByVal isActive As Boolean, ByVal thumbnailSize As Size)
        _objectReference = obj
        _image = image
        _isActive = isActive
        Me.Text = title
        ' The item is the thumbnail size plus a 4-pixel inset on every side and the title strip,
        ' so a 150x150 thumbnail size gives a 158x178 item.
        Me.Size = New Size(thumbnailSize.Width + 8, thumbnailSize.Height + 8 + TitleHeight)
        Me.Margin = New Padding(6)
        ' A click chooses the item; the keyboard focus stays on the chooser.
        Me.SetStyle(ControlStyles.Selectable, False)
        Me.DoubleBuffered = True
    End Sub

    ''' <summary>
    ''' The object given to ThumbnailChooser.AddThumbnail for this item.
    ''' </summary>
    Public ReadOnly Property ObjectReference() As Object
        Get
            Return _objectReference
        End Get
    End Property

    Friend Property KeyboardSelected() As Boolean
        Get
            Return _keyboardSelected
        End Get
        Set(ByVal value As Boolean)
            ' Invalidating repaints the highlight at once, since ThumbnailChooser resets this flag
            ' on every item whenever the keyboard selection moves.
            _keyboardSelected = value
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnMouseEnter(ByVal e As EventArgs)
        _hover = True
        Me.Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        _hover = False
        Me.Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim textColor As Color = Me.ForeColor
        ' The keyboard selection takes precedence over the hover highlight; with neither set,
        ' nothing is cleared and the normal background shows.
        If _keyboardSelected Then
            e.Graphics.Clear(SystemColors.Highlight)
            textColor = SystemColors.HighlightText
        ElseIf _hover Then
            e.Graphics.Clear(SystemColors.ControlLight)
        End If
        Dim imageArea As New Rectangle(4, 4, Me.Width - 8, Me.Height - 8 - TitleHeight)
        ' The scaled image is centred in the image area, so an image 150 wide and 100 high in a
        ' 150x150 area is drawn at (4, 29).
        Dim imageBounds As New Rectangle(imageArea.X + (imageArea.Width - _image.Width) \ 2, imageArea.Y + (imageArea.Height - _image.Height) \ 2, _image.Width, _image.Height)
        e.Graphics.DrawImage(_image, imageBounds)
        If _isActive Then
            Using p As New Pen(Color.Orange, 3)
                ' Inflating by one pixel puts the 3-pixel frame around the image's edge rather
                ' than on top of it.
                e.Graphics.DrawRectangle(p, Rectangle.Inflate(imageBounds, 1, 1))
            End Using
        End If
        ' With a 178-high item the title band runs from y 156 to 176, ending 2 pixels above the
        ' bottom.
        TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, New Rectangle(0, Me.Height - TitleHeight - 2, Me.Width, TitleHeight), textColor, _
                              TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        MyBase.OnPaint(e)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The item owns the bitmap from AddThumbnail, which ThumbnailChooser.Clear relies on.
        If disposing Then _image.Dispose()
        MyBase.Dispose(disposing)
    End Sub

End Class
