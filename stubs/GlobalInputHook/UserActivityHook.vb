' Stand-in for the GlobalInputHook library, which watches the keyboard and mouse through Windows' low-level hooks
' (SetWindowsHookEx), not present here. This one is an Application message filter, so it sees the keyboard and
' mouse-wheel messages of this process's own message loop only. A message whose Handled was set is swallowed.

''' <summary>
''' Raises KeyDown and KeyUp with the bare key code (no modifier bits) and OnMouseActivity for the mouse wheel.
''' </summary>
Public Class UserActivityHook
    Implements IMessageFilter

    Public Event KeyDown As KeyEventHandler
    Public Event KeyUp As KeyEventHandler
    Public Event OnMouseActivity(ByVal sender As Object, ByVal e As MouseEventArgsX)

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    Private Const WM_SYSKEYDOWN As Integer = &H104
    Private Const WM_SYSKEYUP As Integer = &H105
    Private Const WM_MOUSEWHEEL As Integer = &H20A

    Private _mouse As Boolean
    Private _keyboard As Boolean
    Private _thread As Threading.Thread

    Public Sub New(ByVal installMouseHook As Boolean, ByVal installKeyboardHook As Boolean)
        Start(installMouseHook, installKeyboardHook)
    End Sub

    Public Sub Start(ByVal installMouseHook As Boolean, ByVal installKeyboardHook As Boolean)
        _mouse = installMouseHook
        _keyboard = installKeyboardHook
        Install()
    End Sub

    ' A filter has nothing to uninstall that could fail, so throwExceptions changes nothing.
    Public Sub [Stop](ByVal uninstallMouseHook As Boolean, ByVal uninstallKeyboardHook As Boolean, ByVal throwExceptions As Boolean)
        If uninstallMouseHook Then _mouse = False
        If uninstallKeyboardHook Then _keyboard = False
        Install()
    End Sub

    ' The filter is in the list once while either hook is on.
    Private Sub Install()
        Application.RemoveMessageFilter(Me)
        _thread = Threading.Thread.CurrentThread
        If _mouse OrElse _keyboard Then Application.AddMessageFilter(Me)
    End Sub

    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        ' Mono keeps one filter list for the whole process, .NET one per thread: only the installing thread counts.
        If Threading.Thread.CurrentThread IsNot _thread Then Return False
        Select Case m.Msg
            Case WM_KEYDOWN, WM_SYSKEYDOWN, WM_KEYUP, WM_SYSKEYUP
                If Not _keyboard Then Return False
                Dim e As New KeyEventArgs(KeyCode(m))
                If m.Msg = WM_KEYDOWN OrElse m.Msg = WM_SYSKEYDOWN Then
                    RaiseEvent KeyDown(Me, e)
                Else
                    RaiseEvent KeyUp(Me, e)
                End If
                Return e.Handled
            Case WM_MOUSEWHEEL
                If Not _mouse Then Return False
                Dim pos As Long = m.LParam.ToInt64
                Dim e As New MouseEventArgsX(MouseButtons.None, 0, Signed16(pos), Signed16(pos >> 16), Signed16(m.WParam.ToInt64 >> 16))
                RaiseEvent OnMouseActivity(Me, e)
                Return e.Handled
        End Select
        Return False
    End Function

    ''' <summary>
    ''' A low-level hook tells the left and right Ctrl and Alt keys apart; a message marks the right ones with its
    ''' extended-key bit (bit 24 of LParam).
    ''' </summary>
    Private Shared Function KeyCode(ByVal m As Message) As Keys
        Dim key As Keys = CType(m.WParam.ToInt64 And &HFF, Keys)
        Dim extended As Boolean = ((m.LParam.ToInt64 >> 24) And 1) = 1
        If key = Keys.ControlKey Then Return If(extended, Keys.RControlKey, Keys.LControlKey)
        If key = Keys.Menu Then Return If(extended, Keys.RMenu, Keys.LMenu)
        Return key
    End Function

    Private Shared Function Signed16(ByVal value As Long) As Integer
        value = value And &HFFFF
        Return CInt(If(value >= &H8000, value - &H10000, value))
    End Function

End Class
