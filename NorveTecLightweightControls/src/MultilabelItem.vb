' Holds the state of one drawable entry of a Multilabel: its kind, text, font, image, colours,
' alignment, position and size. It draws nothing itself; each setter that affects appearance
' stores the value and then raises Invalidate so the owning control repaints. BringToFront and
' SendToBack only raise events that the owner answers by reordering its list. With no owner
' subscribed, these events go nowhere and the setters just store values.
Imports System
Imports System.Drawing

Public Class MultilabelItem
    ''' <summary>
    ''' Selects which properties the owner's paint uses: Text uses text, font, alignment and
    ''' colours, Image uses the bitmap, and Rectangle fills with BackColor and outlines with
    ''' ForeColor.
    ''' </summary>
    Public Enum LabelType
        Text
        Image
        Rectangle
    End Enum

    ''' <summary>
    ''' Used by the owner's lookup by name; changing it raises no repaint.
    ''' </summary>
    Private _name As String
    Private _image As Bitmap
    Private _text As String
    Private _font As Font
    Private _align As ContentAlignment
    ''' <summary>
    ''' Booleans start False, so a new item is disabled and not drawn until Enabled and Visible are
    ''' set.
    ''' </summary>
    Private _enabled As Boolean
    Private _visible As Boolean
    Private _type As LabelType
    Private _foreColor As Color
    Private _disabledTextColor As Color
    Private _backColor As Color
    ''' <summary>
    ''' Backs Location, Size and the read-only Rectangle; it is both the area drawn into and the
    ''' area sent with Invalidate.
    ''' </summary>
    Private _rectangle As Rectangle

    Public Event Invalidate(ByVal sender As Object, ByVal e As Invalidate_EventArgs)
    Public Event BringThisItemToFront(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SendThisItemToBack(ByVal sender As Object, ByVal e As EventArgs)

    Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property Image() As Bitmap
        Get
            Return _image
        End Get
        Set(ByVal value As Bitmap)
            _image = value
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(Me.Rectangle, False))
        End Set
    End Property

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(Me.Rectangle, False))
        End Set
    End Property

    Public Property Location() As Point
        Get
            Return _rectangle.Location
        End Get
        Set(ByVal value As Point)
            ' A move asks for a full repaint because the event carries only the new rectangle, and
            ' the old area must also be cleared.
            _rectangle.Location = value
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(Me.Rectangle, True))
        End Set
    End Property

    Public Property Size() As Size
        Get
            Return _rectangle.Size
        End Get
        Set(ByVal value As Size)
            ' Same full repaint as Location, since a shrinking item would otherwise leave its old
            ' pixels behind.
            _rectangle.Size = value
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(Me.Rectangle, True))
        End Set
    End Property

    Public ReadOnly Property Rectangle() As Rectangle
        Get
            Return _rectangle
        End Get
    End Property

    Public Property Font() As Font
        Get
            Return _font
        End Get
        Set(ByVal value As Font)
            _font = value
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(Me.Rectangle, False))
        End Set
    End Property

    Public Property Align() As ContentAlignment
        Get
            Return _align
        End Get
        Set(ByVal value As ContentAlignment)
            _align = value
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(Me.Rectangle, True))
        End Set
    End Property

    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal value As Boolean)
            _enabled = value
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(Me.Rectangle, False))
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
            ' Width and height grow by one so the area includes the outline the owner draws with
            ' DrawRectangle, which extends one pixel past the right and bottom.
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(New System.Drawing.Rectangle(_rectangle.X, _rectangle.Y, _rectangle.Width + 1, _rectangle.Height + 1), False))
        End Set
    End Property

    Public Property Type() As LabelType
        Get
            Return _type
        End Get
        Set(ByVal value As LabelType)
            _type = value
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(Me.Rectangle, True))
        End Set
    End Property

    Public Property ForeColor() As Color
        Get
            Return _foreColor
        End Get
        Set(ByVal value As Color)
            _foreColor = value
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(New System.Drawing.Rectangle(_rectangle.X, _rectangle.Y, _rectangle.Width + 1, _rectangle.Height + 1), False))
        End Set
    End Property

    Public Property DisabledTextColor() As Color
        Get
            Return _disabledTextColor
        End Get
        Set(ByVal value As Color)
            _disabledTextColor = value
            ' Only disabled text items use this colour, but the item's area is repainted whatever
            ' its state.
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(Me.Rectangle, False))
        End Set
    End Property

    Public Property BackColor() As Color
        Get
            Return _backColor
        End Get
        Set(ByVal value As Color)
            _backColor = value
            RaiseEvent Invalidate(Me, New Invalidate_EventArgs(New System.Drawing.Rectangle(_rectangle.X, _rectangle.Y, _rectangle.Width + 1, _rectangle.Height + 1), False))
        End Set
    End Property

    Public Sub BringToFront()
        ' The owner removes and re-adds this item, so it lands last in the list and paints above
        ' the others.
        RaiseEvent BringThisItemToFront(Me, EventArgs.Empty)
    End Sub

    Public Sub SendToBack()
        ' The owner moves this item to index 0, so it paints beneath the others.
        RaiseEvent SendThisItemToBack(Me, EventArgs.Empty)
    End Sub
End Class
