' Stand-in for AxMSTSCLib, the Windows Forms wrapper of the Windows Remote Desktop ActiveX client (mstscax.dll,
' class MsRdpClient6), which does not exist here; AxHost cannot create a control under Mono, so the client derives
' from Control. It does what a plain stand-in can: Connect() opens a TCP connection to Server on the RDP port,
' and the client raises its connection events as the socket opens, fails or is closed by the server. No Remote
' Desktop protocol is spoken; the control paints the server name and the connection state.
Imports System.Net.Sockets

''' <summary>Arguments of OnDisconnected: discReason is the client's disconnect reason code.</summary>
Public Class IMsTscAxEvents_OnDisconnectedEvent
    Public discReason As Integer
    Public Sub New(ByVal discReason As Integer)
        Me.discReason = discReason
    End Sub
End Class

Public Class AxMsRdpClient6
    Inherits Control

    ''' <summary>Disconnect reasons raised: local disconnect, remote disconnect by server, DNS lookup failed,
    ''' socket connect failed.</summary>
    Public Const ReasonLocal As Integer = 1, ReasonRemote As Integer = 3, ReasonDnsFailed As Integer = 260, ReasonConnectFailed As Integer = 516

    Private _client As TcpClient = Nothing
    Private _connected As Short = 0

    Public Event OnConnecting As EventHandler
    Public Event OnConnected As EventHandler
    Public Event OnLoginComplete As EventHandler
    Public Event OnDisconnected(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnDisconnectedEvent)

    Public Property Server As String = ""
    Public Property UserName As String = ""
    Public Property Domain As String = ""
    Public Property DesktopWidth As Integer
    Public Property DesktopHeight As Integer
    Public Property ColorDepth As Integer
    Public ReadOnly Property AdvancedSettings2 As New MSTSCLib.IMsRdpClientAdvancedSettings()
    Public ReadOnly Property SecuredSettings2 As New MSTSCLib.IMsRdpClientSecuredSettings()
    Public ReadOnly Property TransportSettings As New MSTSCLib.IMsRdpClientTransportSettings()

    ''' <summary>The client version, "major.minor…": MSTSC_VERSION when set, else "6.0 (stand-in)".</summary>
    Public ReadOnly Property Version As String
        Get
            Return If(Environment.GetEnvironmentVariable("MSTSC_VERSION"), "6.0 (stand-in)")
        End Get
    End Property

    ''' <summary>0 = not connected, 1 = connected, 2 = connecting.</summary>
    Public ReadOnly Property Connected As Short
        Get
            Return _connected
        End Get
    End Property

    ''' <summary>Starts connecting and returns at once; the outcome arrives as events on the UI thread.</summary>
    Public Sub Connect()
        If _client IsNot Nothing Then Exit Sub
        If Not Me.IsHandleCreated Then Me.CreateHandle()
        _client = New TcpClient()
        _connected = 2
        RaiseEvent OnConnecting(Me, EventArgs.Empty)
        Me.Invalidate()
        Me.Run(_client, Me.Server, Me.AdvancedSettings2.RDPPort)
    End Sub

    Public Sub Disconnect()
        If _client Is Nothing Then Exit Sub
        Me.Changed(_client, 0, ReasonLocal)
    End Sub

    Public Function GetErrorDescription(ByVal disconnectReason As Integer) As String
        Select Case disconnectReason
            Case ReasonLocal : Return "The session was disconnected."
            Case ReasonRemote : Return "The remote computer ended the session."
            Case ReasonDnsFailed : Return "The remote computer could not be found."
            Case ReasonConnectFailed : Return "The remote computer could not be reached."
            Case Else : Return "The connection ended (reason " & disconnectReason & ")."
        End Select
    End Function

    Private Async Sub Run(ByVal c As TcpClient, ByVal host As String, ByVal port As Integer)
        Dim reason As Integer = ReasonConnectFailed
        Try
            Await c.ConnectAsync(host, port).ConfigureAwait(False)
            reason = ReasonRemote
            Me.Post(c, 1, 0)
            Dim buf(1023) As Byte
            While Await c.GetStream().ReadAsync(buf, 0, buf.Length).ConfigureAwait(False) > 0
            End While
        Catch ex As SocketException When reason = ReasonConnectFailed AndAlso ex.SocketErrorCode = SocketError.HostNotFound
            reason = ReasonDnsFailed
        Catch
        End Try
        Me.Post(c, 0, reason)
    End Sub

    Private Sub Post(ByVal c As TcpClient, ByVal state As Short, ByVal reason As Integer)
        Try
            Me.BeginInvoke(New Action(Sub() Me.Changed(c, state, reason)))
        Catch
            ' The control is gone: nobody is left to tell.
        End Try
    End Sub

    ''' <summary>Applies a state change of connection c, unless c has already been replaced or closed.</summary>
    Private Sub Changed(ByVal c As TcpClient, ByVal state As Short, ByVal reason As Integer)
        If c IsNot _client Then Exit Sub
        _connected = state
        Me.Invalidate()
        If state = 1 Then
            RaiseEvent OnConnected(Me, EventArgs.Empty)
            RaiseEvent OnLoginComplete(Me, EventArgs.Empty)
        Else
            _client = Nothing
            c.Close()
            RaiseEvent OnDisconnected(Me, New IMsTscAxEvents_OnDisconnectedEvent(reason))
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim state As String = If(_connected = 1, "connected", If(_connected = 2, "connecting", "not connected"))
        TextRenderer.DrawText(e.Graphics, Me.Server & ": " & state, Me.Font, Me.ClientRectangle, Me.ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _client IsNot Nothing Then
            _client.Close()
            _client = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
