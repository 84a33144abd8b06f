Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices

''' <summary>
''' Full-client overlay with one thumbnail per open tab. A click on a thumbnail, or Enter on the one with the
''' keyboard selection, raises ThumbnailClicked with that ThumbnailItem as sender. The arrow keys move the keyboard
''' selection and Esc raises Closing.
''' </summary>
Public Class ThumbnailChooser
    Inherits UserControl

    Public Event Closing(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ThumbnailClicked(ByVal sender As Object, ByVal e As EventArgs)

    <DllImport("gdi32.dll")> _
    Private Shared Function BitBlt(ByVal hdcDest As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal hdcSrc As IntPtr, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal rop As Integer) As Boolean
    End Function
    Private Const SRCCOPY As Integer = &HCC0020

    Private ReadOnly _panel As New FlowLayoutPanel
    Private ReadOnly _loading As New Label
    Private ReadOnly _items As New List(Of ThumbnailItem)
    Private _activeIndex As Integer = -1
    Private _selectedIndex As Integer = -1
    ' The keyboard selection is only shown once a key has been used, or when the caller forces it on.
    Private _highlight As Boolean
    Private _thumbnailSize As New Size(150, 150)

    Public Sub New()
        _panel.Dock = DockStyle.Fill
        _panel.AutoScroll = True
        _loading.Text = "Loading..."
        _loading.AutoSize = True
        _loading.Visible = False
        Me.Controls.Add(_panel)
        Me.Controls.Add(_loading)
    End Sub

    ''' <summary>
    ''' Each captured page is scaled to fit this size, keeping its proportions.
    ''' </summary>
    Public Property ThumbnailSize() As Size
        Get
            Return _thumbnailSize
        End Get
        Set(ByVal value As Size)
            _thumbnailSize = value
        End Set
    End Property

    Public Sub Clear()
        ' Disposing an item removes it from the panel and disposes its bitmap.
        For Each item As ThumbnailItem In _items
            item.Dispose()
        Next
        _items.Clear()
        _activeIndex = -1
        _selectedIndex = -1
        _highlight = False
    End Sub

    ''' <summary>
    ''' Paints at once, because the caller blocks the UI thread while it captures the pages.
    ''' </summary>
    Public Sub ShowLoading()
        _loading.Location = New Point((Me.ClientSize.Width - _loading.Width) \ 2, (Me.ClientSize.Height - _loading.Height) \ 2)
        _loading.Visible = True
        _loading.BringToFront()
        Me.Refresh()
    End Sub

    Public Sub HideLoading()
        _loading.Visible = False
    End Sub

    ''' <summary>
    ''' Copies width x height pixels from source at once, since the caller moves the page back right after the
    ''' call. source is disposed here: the caller creates it for this call only.
    ''' </summary>
    Public Sub AddThumbnail(ByVal obj As Object, ByVal source As Graphics, ByVal title As String, ByVal width As Integer, ByVal height As Integer, ByVal isActive As Boolean)
        Dim shot As New Bitmap(width, height)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Using g As Graphics = Graphics.FromImage(shot)
                Dim hdcSource As IntPtr = source.GetHdc()
                Dim hdcShot As IntPtr = g.GetHdc()
                BitBlt(hdcShot, 0, 0, width, height, hdcSource, 0, 0, SRCCOPY)
                g.ReleaseHdc(hdcShot)
                source.ReleaseHdc(hdcSource)
            End Using
        Else
            ' Mono's X11 windows keep no pixels where they are off-screen, so the page paints itself instead.
            Using g As Graphics = Graphics.FromImage(shot)
                PaintWithChildren(DirectCast(obj, Control), g, Point.Empty)
            End Using
        End If
        source.Dispose()

        Dim scale As Double = Math.Min(_thumbnailSize.Width / width, _thumbnailSize.Height / height)
        Dim thumb As New Bitmap(Math.Max(1, CInt(width * scale)), Math.Max(1, CInt(height * scale)))
        Using g As Graphics = Graphics.FromImage(thumb)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.DrawImage(shot, 0, 0, thumb.Width, thumb.Height)
        End Using
        shot.Dispose()

        Dim item As New ThumbnailItem(obj, thumb, title, isActive, _thumbnailSize)
        AddHandler item.Click, AddressOf Item_Click
        If isActive Then _activeIndex = _items.Count
        _items.Add(item)
        _panel.Controls.Add(item)
    End Sub

    ''' <summary>
    ''' Mono's DrawToBitmap paints the control alone, and a tool strip's items only at the bitmap's origin, so each
    ''' control paints into a bitmap of its own, drawn at its place, and its visible children follow, back to front.
    ''' </summary>
    Private Shared Sub PaintWithChildren(ByVal c As Control, ByVal g As Graphics, ByVal at As Point)
        Using own As New Bitmap(Math.Max(1, c.Width), Math.Max(1, c.Height))
            c.DrawToBitmap(own, New Rectangle(Point.Empty, c.Size))
            g.DrawImageUnscaled(own, at)
        End Using
        For i As Integer = c.Controls.Count - 1 To 0 Step -1
            If c.Controls(i).Visible Then PaintWithChildren(c.Controls(i), g, at + CType(c.Controls(i).Location, Size))
        Next
    End Sub

    Public Sub SetKeyboardSelectedItemToActiveItem()
        If _activeIndex >= 0 Then SelectItem(_activeIndex)
    End Sub

    Public Sub SetKeyboardSelectedItemToZerothItem()
        If _items.Count > 0 Then SelectItem(0)
    End Sub

    Public Sub ChangeKeyboardSelectedItemHighlight(ByVal highlightOn As Boolean)
        _highlight = highlightOn
        For i As Integer = 0 To _items.Count - 1
            _items(i).KeyboardSelected = _highlight AndAlso i = _selectedIndex
        Next
    End Sub

    Private Sub SelectItem(ByVal index As Integer)
        _selectedIndex = index
        ChangeKeyboardSelectedItemHighlight(_highlight)
        _panel.ScrollControlIntoView(_items(index))
    End Sub

    Private Sub Item_Click(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ThumbnailClicked(sender, EventArgs.Empty)
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Escape
                RaiseEvent Closing(Me, EventArgs.Empty)
            Case Keys.Enter
                If _selectedIndex >= 0 Then RaiseEvent ThumbnailClicked(_items(_selectedIndex), EventArgs.Empty)
            Case Keys.Left
                MoveSelection(-1)
            Case Keys.Right
                MoveSelection(1)
            Case Keys.Up
                MoveSelection(-ItemsPerRow())
            Case Keys.Down
                MoveSelection(ItemsPerRow())
            Case Else
                Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Moves the keyboard selection, stopping at the first and last item. With no selection yet, the first item
    ''' is selected.
    ''' </summary>
    Private Sub MoveSelection(ByVal delta As Integer)
        If _items.Count = 0 Then Exit Sub
        _highlight = True
        If _selectedIndex < 0 Then
            SelectItem(0)
        Else
            SelectItem(Math.Max(0, Math.Min(_items.Count - 1, _selectedIndex + delta)))
        End If
    End Sub

    ' Items of the first row share its top.
    Private Function ItemsPerRow() As Integer
        If _items.Count = 0 Then Return 1
        Return _items.Where(Function(i) i.Top = _items(0).Top).Count()
    End Function

End Class
