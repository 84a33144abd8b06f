Imports NorveTec.TabSelector

Public Class ThumbnailChooserTests

    ' A key press reaches the chooser through PreProcessMessage, as the message loop passes it on.
    Private Shared Sub PressKey(ByVal ctl As Control, ByVal key As Keys)
        ' Building the message on ctl.Handle addresses it to the control itself, and the key code
        ' goes in the wParam slot.
        ctl.PreProcessMessage(Message.Create(ctl.Handle, &H100, New IntPtr(key), IntPtr.Zero))
    End Sub

    Private Shared Function NewPanel(ByVal color As Color) As Panel
        Dim p As New Panel With {.BackColor = color, .Size = New Size(120, 80)}
        ' Creates the panel's handle before it is used as a thumbnail source.
        p.CreateControl()
        Return p
    End Function

    <Fact>
    Public Sub EnterChoosesTheKeyboardSelectedThumbnailAndArrowsMoveTheSelection()
        Using form As New Form, chooser As New ThumbnailChooser, first As Panel = NewPanel(Color.Red), second As Panel = NewPanel(Color.Blue)
            chooser.Dock = DockStyle.Fill
            form.Controls.Add(chooser)
            form.Show()
            chooser.AddThumbnail(first, first.CreateGraphics, "first", 120, 80, False)
            ' Only second is added with True, and Enter after SetKeyboardSelectedItemToActiveItem
            ' picks it, so this flag marks the active item.
            chooser.AddThumbnail(second, second.CreateGraphics, "second", 120, 80, True)
            Dim chosen As New List(Of Object)
            ' The sender is the ThumbnailItem; its ObjectReference is the control that was passed
            ' to AddThumbnail.
            AddHandler chooser.ThumbnailClicked, Sub(s, e) chosen.Add(DirectCast(s, ThumbnailItem).ObjectReference)
            chooser.SetKeyboardSelectedItemToActiveItem()
            PressKey(chooser, Keys.Enter)
            ' Left moves the keyboard selection from second back to first.
            PressKey(chooser, Keys.Left)
            PressKey(chooser, Keys.Enter)
            Assert.Equal(New Object() {second, first}, chosen.ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub ThumbnailShowsThePageWithItsChildren()
        ' ThumbnailSize equals the 120 by 80 page, so the checked pixel positions line up with the
        ' page.
        Using form As New Form, chooser As New ThumbnailChooser With {.Dock = DockStyle.Fill, .ThumbnailSize = New Size(120, 80)}, page As Panel = NewPanel(Color.Red)
            ' The blue child covers the lower-right quarter, from (60,40) to (120,80), so (90,60)
            ' must be blue and (20,20) red.
            page.Controls.Add(New Panel With {.BackColor = Color.Blue, .Location = New Point(60, 40), .Size = New Size(60, 40)})
            form.Controls.Add(chooser)
            form.Show()
            chooser.AddThumbnail(page, page.CreateGraphics, "page", 120, 80, True)
            Dim item As ThumbnailItem = chooser.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.OfType(Of ThumbnailItem)().Single()
            ' Reads the rendered bitmap from the private _image field by reflection; renaming that
            ' field breaks this test.
            Dim image As Bitmap = CType(GetType(ThumbnailItem).GetField("_image", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(item), Bitmap)
            Assert.Equal(Color.Red.ToArgb(), image.GetPixel(20, 20).ToArgb())
            Assert.Equal(Color.Blue.ToArgb(), image.GetPixel(90, 60).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub EscRaisesClosing()
        Using chooser As New ThumbnailChooser
            ' No form is shown; a created handle is enough for PressKey to deliver Escape.
            chooser.CreateControl()
            Dim closed As Boolean = False
            AddHandler chooser.Closing, Sub(s, e) closed = True
            PressKey(chooser, Keys.Escape)
            Assert.True(closed)
        End Using
    End Sub

    <Fact>
    Public Sub GetSnapshotOfTabPaneGivesTheControlAsOnScreen()
        Dim colour As Color = Color.FromArgb(255, 30, 160, 90)
        ' A manual start position puts the form at a fixed spot instead of one the system picks.
        Using form As New Form With {.StartPosition = FormStartPosition.Manual, .Location = New Point(40, 40)}, page As Panel = NewPanel(colour)
            page.Location = New Point(10, 10)
            form.Controls.Add(page)
            form.Show()
            ' Refresh and DoEvents finish painting first, so the panel is drawn when the snapshot
            ' is taken.
            form.Refresh()
            Application.DoEvents()
            Using bmp As Bitmap = RDPScreenCap.GetSnapshotOfTabPane(page)
                ' The snapshot must match the client area exactly, and it is checked at the
                ' top-left pixel, the centre and the bottom-right pixel (119,79) of the 120 by 80
                ' panel.
                Assert.Equal(page.ClientSize, bmp.Size)
                For Each pt As Point In New Point() {New Point(0, 0), New Point(60, 40), New Point(119, 79)}
                    Assert.Equal(colour.ToArgb(), bmp.GetPixel(pt.X, pt.Y).ToArgb())
                Next
            End Using
        End Using
    End Sub

End Class
