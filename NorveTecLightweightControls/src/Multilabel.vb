' Paints a set of MultilabelItem objects inside one control, drawing each visible item as text, an
' image or a rectangle, in list order so later items cover earlier ones. The items are plain
' objects, not child controls: adding one to Items hooks its Invalidate, BringThisItemToFront and
' SendThisItemToBack events through the list's ItemAdded handler, and removing it unhooks them. A
' property change on an item raises Invalidate, which this control turns into a full or partial
' repaint. The front and back requests reorder Items, which changes the drawing order.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms

Public Class Multilabel
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below follow whichever list is stored here,
    ''' including one assigned through the Items setter.
    ''' </summary>
    Private WithEvents _items As New LightweightControlList(Of MultilabelItem)

    Public Sub New()
        InitializeComponent()
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    ''' <summary>
    ''' Content visibility makes the designer serialize the items themselves into the existing list
    ''' rather than assigning a new list.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)> _
    Public Property Items() As LightweightControlList(Of MultilabelItem)
        Get
            Return _items
        End Get
        Set(ByVal value As LightweightControlList(Of MultilabelItem))
            ' Assigning a new list unhooks every item of the old one and hooks every item of the
            ' new one by hand, since no ItemAdded events fire for items already in it. Assigning
            ' Nothing keeps a list: the existing one is cleared, which unhooks its items through
            ' ItemRemoved.
            If Not value Is Nothing Then
                If Not _items Is Nothing Then
                    For Each oldItem As MultilabelItem In _items
                        RemoveHandler oldItem.Invalidate, AddressOf Item_Invalidate
                        RemoveHandler oldItem.BringThisItemToFront, AddressOf Item_BringThisItemToFront
                        RemoveHandler oldItem.SendThisItemToBack, AddressOf Item_SendThisItemToBack
                    Next
                End If
                _items = value
                For Each newItem As MultilabelItem In _items
                    AddHandler newItem.Invalidate, AddressOf Item_Invalidate
                    AddHandler newItem.BringThisItemToFront, AddressOf Item_BringThisItemToFront
                    AddHandler newItem.SendThisItemToBack, AddressOf Item_SendThisItemToBack
                Next
                Me.Invalidate()
            Else
                If _items Is Nothing Then
                    _items = New LightweightControlList(Of MultilabelItem)
                Else
                    _items.Clear()
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Linear search returning the first item whose Name equals the argument, or Nothing if none
    ''' does.
    ''' </summary>
    Public ReadOnly Property Items(ByVal name As String) As MultilabelItem
        Get
            For Each s As MultilabelItem In _items
                If s.Name = name Then
                    Return s
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Applied to the Graphics at the start of each paint; setting it does not repaint by itself.
    ''' </summary>
    Private _smoothingMode As SmoothingMode = SmoothingMode.Default
    Public Property SmoothingMode() As SmoothingMode
        Get
            Return _smoothingMode
        End Get
        Set(ByVal value As SmoothingMode)
            _smoothingMode = value
        End Set
    End Property

    ''' <summary>
    ''' Like SmoothingMode, it takes effect at the next paint.
    ''' </summary>
    Private _textRenderingHint As TextRenderingHint = TextRenderingHint.SystemDefault
    Public Property TextRenderingHint() As TextRenderingHint
        Get
            Return _textRenderingHint
        End Get
        Set(ByVal value As TextRenderingHint)
            _textRenderingHint = value
        End Set
    End Property

    ''' <summary>
    ''' Item order decides stacking: the first item is drawn first and ends up beneath the rest.
    ''' Invisible items, image items with no image and text items with a transparent ForeColor draw
    ''' nothing.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        e.Graphics.TextRenderingHint = _textRenderingHint
        e.Graphics.SmoothingMode = _smoothingMode
        For Each item As MultilabelItem In _items
            If item.Visible Then
                Select Case item.Type
                    Case MultilabelItem.LabelType.Image
                        If Not item.Image Is Nothing Then
                            e.Graphics.DrawImage(item.Image, item.Rectangle)
                        End If
                    Case MultilabelItem.LabelType.Text
                        If item.ForeColor <> Color.Transparent Then
                            ' TextFormatFlags.Default means top and left, so top rows and left
                            ' columns add no flag; for example MiddleRight gives VerticalCenter Or
                            ' Right. An Align value outside the nine cases stays top-left.
                            Dim align As TextFormatFlags = TextFormatFlags.Default
                            If item.Align = ContentAlignment.TopLeft OrElse item.Align = ContentAlignment.TopCenter OrElse item.Align = ContentAlignment.TopRight Then
                                align = align Or TextFormatFlags.Default
                            ElseIf item.Align = ContentAlignment.MiddleLeft OrElse item.Align = ContentAlignment.MiddleCenter OrElse item.Align = ContentAlignment.MiddleRight Then
                                align = align Or TextFormatFlags.VerticalCenter
                            ElseIf item.Align = ContentAlignment.BottomLeft OrElse item.Align = ContentAlignment.BottomCenter OrElse item.Align = ContentAlignment.BottomRight Then
                                align = align Or TextFormatFlags.Bottom
                            End If
                            If item.Align = ContentAlignment.TopLeft OrElse item.Align = ContentAlignment.MiddleLeft OrElse item.Align = ContentAlignment.BottomLeft Then
                                align = align Or TextFormatFlags.Default
                            ElseIf item.Align = ContentAlignment.TopCenter OrElse item.Align = ContentAlignment.MiddleCenter OrElse item.Align = ContentAlignment.BottomCenter Then
                                align = align Or TextFormatFlags.HorizontalCenter
                            ElseIf item.Align = ContentAlignment.TopRight OrElse item.Align = ContentAlignment.MiddleRight OrElse item.Align = ContentAlignment.BottomRight Then
                                align = align Or TextFormatFlags.Right
                            End If
                            ' Breaks are inserted here because the flags carry no word-break flag,
                            ' so each wrapped line then follows the chosen alignment.
                            Dim lineText As String = LineWrapText(item.Text, item.Font, align, item.Rectangle.Width)
                            If item.BackColor = Color.Transparent Then
                                ' Disabled items draw in DisabledTextColor; IIf evaluates both
                                ' colours but returns only the one chosen by Enabled.
                                Dim clr As Color = CType(IIf(item.Enabled, item.ForeColor, item.DisabledTextColor), Drawing.Color)
                                ' This overload paints no background, so a transparent BackColor
                                ' leaves visible whatever lies beneath the text.
                                TextRenderer.DrawText(e.Graphics, lineText, item.Font, item.Rectangle, clr, align)
                            Else
                                Dim clr As Color = CType(IIf(item.Enabled, item.ForeColor, item.DisabledTextColor), Color)
                                TextRenderer.DrawText(e.Graphics, lineText, item.Font, item.Rectangle, clr, item.BackColor, align)
                            End If
                        End If
                    Case MultilabelItem.LabelType.Rectangle
                        ' A rectangle item is filled with BackColor and then outlined with
                        ' ForeColor; either step is skipped when its colour is Transparent. A
                        ' one-pixel outline reaches one pixel past the right and bottom edges,
                        ' which is why the item invalidates Width+1 by Height+1 when its colours
                        ' change.
                        If item.BackColor <> Color.Transparent Then
                            Using fillBrush As New SolidBrush(item.BackColor)
                                e.Graphics.FillRectangle(fillBrush, item.Rectangle)
                            End Using
                        End If
                        If item.ForeColor <> Color.Transparent Then
                            Using outlinePen As New Pen(item.ForeColor)
                                e.Graphics.DrawRectangle(outlinePen, item.Rectangle)
                            End Using
                        End If
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts line breaks into the text so that each line fits the width; the paint code draws
    ''' without word breaking. A word wider than the width stands on a line of its own.
    ''' </summary>
    Private Function LineWrapText(ByVal text As String, ByVal font As Font, ByVal flags As TextFormatFlags, ByVal width As Integer) As String
        ' Null or empty text and a width of zero or less come back unchanged; a missing font falls
        ' back to the control's font so measuring still works.
        If String.IsNullOrEmpty(text) OrElse width <= 0 Then Return text
        If font Is Nothing Then font = Me.Font
        Dim lines As New List(Of String)
        ' Existing breaks are kept: CRLF is reduced to LF, each paragraph is wrapped on its own,
        ' and the lines are joined with CRLF.
        For Each paragraph As String In text.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
            Dim line As String = ""
            For Each word As String In paragraph.Split(" "c)
                Dim candidate As String = CStr(IIf(line.Length = 0, word, line & " " & word))
                ' Measures the line with the next word added against unlimited space; when that is
                ' too wide the current line is closed and the word starts a new one. The
                ' line-length test accepts the first word of each line without measuring. Example:
                ' width 50, "aa bb" measuring 45 and "aa bb cc" measuring 70 give the lines "aa
                ' bb" and "cc".
                If line.Length > 0 AndAlso TextRenderer.MeasureText(candidate, font, New Size(Integer.MaxValue, Integer.MaxValue), flags).Width > width Then
                    lines.Add(line)
                    line = word
                Else
                    line = candidate
                End If
            Next
            lines.Add(line)
        Next
        Return String.Join(vbCrLf, lines.ToArray())
    End Function

    ''' <summary>
    ''' Runs for every item added through the list, from code or the designer, so the item's repaint
    ''' and reorder requests reach this control.
    ''' </summary>
    Public Sub Items_ItemAdded(ByVal sender As Object, ByVal e As Item_EventArgs(Of MultilabelItem)) Handles _items.ItemAdded
        AddHandler e.Item.Invalidate, AddressOf Item_Invalidate
        AddHandler e.Item.BringThisItemToFront, AddressOf Item_BringThisItemToFront
        AddHandler e.Item.SendThisItemToBack, AddressOf Item_SendThisItemToBack
    End Sub

    ''' <summary>
    ''' Runs before the item leaves the list, detaching the handlers so a removed item no longer
    ''' repaints or reorders this control.
    ''' </summary>
    Public Sub Items_ItemRemoved(ByVal sender As Object, ByVal e As Item_EventArgs(Of MultilabelItem)) Handles _items.ItemRemoved
        RemoveHandler e.Item.Invalidate, AddressOf Item_Invalidate
        RemoveHandler e.Item.BringThisItemToFront, AddressOf Item_BringThisItemToFront
        RemoveHandler e.Item.SendThisItemToBack, AddressOf Item_SendThisItemToBack
    End Sub

    ''' <summary>
    ''' A rectangle repaints only that area; InvalidateAll repaints everything, which moves and
    ''' resizes need so the old area is cleared.
    ''' </summary>
    Public Sub Item_Invalidate(ByVal sender As Object, ByVal e As Invalidate_EventArgs)
        If e.InvalidateAll Then
            Me.Invalidate()
        Else
            Me.Invalidate(e.Rectangle)
        End If
    End Sub

    Public Sub Item_BringThisItemToFront(ByVal sender As Object, ByVal e As EventArgs)
        ' The exact type test ignores senders whose type derives from MultilabelItem.
        If sender.GetType Is GetType(MultilabelItem) Then
            ' Remove then Add raise ItemRemoved and ItemAdded, so the handlers are detached and
            ' reattached and the item stays subscribed once; it ends last in the list and is
            ' painted on top.
            Items.Remove(CType(sender, MultilabelItem))
            Items.Add(CType(sender, MultilabelItem))
            Me.Invalidate()
        End If
    End Sub

    Public Sub Item_SendThisItemToBack(ByVal sender As Object, ByVal e As EventArgs)
        If sender.GetType Is GetType(MultilabelItem) Then
            Items.Remove(CType(sender, MultilabelItem))
            ' Inserting at index 0 makes the item the first painted, beneath every other item.
            Items.Insert(0, CType(sender, MultilabelItem))
            Me.Invalidate()
        End If
    End Sub
End Class
