' Stand-in for the GlobalInputHook library's mouse event data (see UserActivityHook.vb).

''' <summary>
''' Mouse event data whose Handled, when set by a handler, swallows the message.
''' </summary>
Public Class MouseEventArgsX
    Inherits MouseEventArgs

    Private _handled As Boolean

    Public Sub New(ByVal button As MouseButtons, ByVal clicks As Integer, ByVal x As Integer, ByVal y As Integer, ByVal delta As Integer)
        MyBase.New(button, clicks, x, y, delta)
    End Sub

    Public Property Handled() As Boolean
        Get
            Return _handled
        End Get
        Set(ByVal value As Boolean)
            _handled = value
        End Set
    End Property

End Class
