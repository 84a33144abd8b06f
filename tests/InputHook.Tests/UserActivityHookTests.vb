Imports System.Reflection
Imports GlobalInputHook

''' <summary>
''' Checks UserActivityHook by posting raw keyboard and wheel messages into the queue of a shown
''' TextBox and pumping them, so they pass through the hook's message filter before the box gets
''' them. Each test compares the hook's events with what the box received, showing both forwarding
''' and swallowing through Handled, and stops the hook in Finally so its filter is not left
''' installed.
''' </summary>
Public Class UserActivityHookTests

    ' Posts messages to the control the way PostMessage does (Mono keeps its message queue in its internal XplatUI
    ' class), then runs the message loop, which passes them through the message filters.
    Private Shared Sub Post(ByVal ctl As Control, ByVal wParam As Long, ByVal lParam As Long, ParamArray msgs As Integer())
        ' XplatUI and Msg are internal, so both are found by name and PostMessage is picked by its
        ' exact parameter list; each message number must become a Msg enum value through
        ' Enum.ToObject before Invoke accepts it.
        Dim xplat As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.XplatUI")
        Dim msgType As Type = GetType(Control).Assembly.GetType("System.Windows.Forms.Msg")
        Dim post As MethodInfo = xplat.GetMethod("PostMessage", BindingFlags.NonPublic Or BindingFlags.Static, Nothing, New Type() {GetType(IntPtr), msgType, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        For Each msg As Integer In msgs
            post.Invoke(Nothing, New Object() {ctl.Handle, [Enum].ToObject(msgType, msg), New IntPtr(wParam), New IntPtr(lParam)})
        Next
        ' DoEvents dispatches the posted messages on this thread, which also created the hook, so
        ' the hook's thread check lets them through.
        Application.DoEvents()
    End Sub

    Private Shared Sub PressKey(ByVal ctl As Control, ByVal key As Keys, Optional ByVal lParam As Long = 0)
        ' &H100 and &H101 are WM_KEYDOWN and WM_KEYUP, posted in that order with the same wParam
        ' and lParam; an lParam of 0 leaves the extended-key bit clear.
        Post(ctl, key, lParam, &H100, &H101)
    End Sub

    <Fact>
    Public Sub KeyMessagesRaiseKeyDownAndKeyUpUntilStoppedAndHandledSwallowsThem()
        Using form As New Form, box As New TextBox
            form.Controls.Add(box)
            form.Show()
            Dim boxSaw As New List(Of Keys)
            AddHandler box.KeyDown, Sub(s, e) boxSaw.Add(e.KeyCode)
            Dim hook As New UserActivityHook(False, True)
            Dim seen As New List(Of String)
            AddHandler hook.KeyDown, Sub(s, e) seen.Add("down " & e.KeyData.ToString)
            AddHandler hook.KeyUp, Sub(s, e) seen.Add("up " & e.KeyData.ToString)
            Try
                PressKey(box, Keys.F5)
                Assert.Equal(New String() {"down F5", "up F5"}, seen.ToArray())
                Assert.Equal(New Keys() {Keys.F5}, boxSaw.ToArray())

                ' The shortcut's first key is a right or left Ctrl or Alt, told apart by the extended-key bit.
                seen.Clear()
                ' 1L << 24 sets the extended-key bit, so ControlKey is reported as RControlKey,
                ' while Menu with lParam 0 becomes LMenu.
                PressKey(box, Keys.ControlKey, 1L << 24)
                PressKey(box, Keys.Menu)
                Assert.Equal(New String() {"down RControlKey", "up RControlKey", "down LMenu", "up LMenu"}, seen.ToArray())

                ' This second handler runs after the recording one; setting Handled makes the
                ' filter swallow WM_KEYDOWN, so the box's KeyDown never fires for F6.
                AddHandler hook.KeyDown, Sub(s, e) e.Handled = True
                boxSaw.Clear()
                PressKey(box, Keys.F6)
                Assert.Empty(boxSaw)

                hook.Stop(True, True, False)
                seen.Clear()
                PressKey(box, Keys.F7)
                Assert.Empty(seen)
                Assert.Equal(New Keys() {Keys.F7}, boxSaw.ToArray())
            Finally
                hook.Stop(True, True, False)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub WheelRaisesOnMouseActivityWithItsDeltaAndHandledSwallowsIt()
        Using form As New Form, box As New TextBox
            form.Controls.Add(box)
            form.Show()
            Dim boxWheels As Integer = 0
            AddHandler box.MouseWheel, Sub(s, e) boxWheels += 1
            Dim hook As New UserActivityHook(True, False)
            Dim deltas As New List(Of Integer)
            AddHandler hook.OnMouseActivity, Sub(s, e)
                                                 deltas.Add(e.Delta)
                                                 e.Handled = e.Delta < 0
                                             End Sub
            Try
                ' The delta is the high word of wParam: shifting -120 << 16 back by 16 gives -120,
                ' whose low 16 bits &HFF88 read as signed are -120. Only this negative turn is
                ' swallowed, so the box counts one wheel.
                Post(box, CLng(-120) << 16, 0, &H20A)
                Post(box, CLng(120) << 16, 0, &H20A)
                Assert.Equal(New Integer() {-120, 120}, deltas.ToArray())
                Assert.Equal(1, boxWheels)
            Finally
                hook.Stop(True, True, False)
            End Try
        End Using
    End Sub

End Class
