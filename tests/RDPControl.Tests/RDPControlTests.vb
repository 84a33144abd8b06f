Imports System.Net
Imports System.Net.Sockets
Imports RDPControl
Imports RDPProp

''' <summary>
''' xUnit builds a new instance for each test and disposes it afterwards, so every test gets its own
''' control, listener, counters and styles.
''' </summary>
Public Class RDPControlTests
    Implements IDisposable

    ' The host side of a tab: short redial/reconnection settings, title styles, and what the control reports.
    Private ReadOnly _rdp As New RDPControl.RDPControl()
    Private ReadOnly _styles As New RDPControlEventArgs_RequestTitleBarStyles() With {.Connecting = "...%D", .Connected = "On %D", .Disconnected = "(%D)"}
    ''' <summary>
    ''' Incremented each time the control asks for its settings; the tests count it as connection
    ''' attempts, 1 for a single try and 3 with two retries.
    ''' </summary>
    Private _attempts As Integer = 0
    Private ReadOnly _bad As New List(Of String)
    Private _title As String
    Private _menu As RDPControlEventArgs_ConnectionMenuChanged
    ''' <summary>
    ''' Port 0 lets the system pick a free loopback port; connecting succeeds while the listener
    ''' runs and fails once it is stopped.
    ''' </summary>
    Private ReadOnly _listener As New TcpListener(IPAddress.Loopback, 0)

    Public Sub New()
        AddHandler _rdp.RequestMiscApplicationSettings, Sub(s, e)
                                                            _attempts += 1
                                                            e.RedialDelay = 0.01D : e.RedialTimes = 2
                                                            e.ReconnectionDelay = 0.01D : e.ReconnectionTimes = 2
                                                        End Sub
        AddHandler _rdp.RequestTitleBarStyles, Sub(s, e)
                                                   ' Fields are copied from _styles on every request,
                                                   ' so a test that changes _styles sees it at the next
                                                   ' title update.
                                                   e.NewConnection = _styles.NewConnection : e.Connecting = _styles.Connecting
                                                   e.Connected = _styles.Connected : e.Disconnected = _styles.Disconnected
                                                   e.MaxLength = _styles.MaxLength
                                               End Sub
        AddHandler _rdp.TitleBarChanged, Sub(s, e) _title = e.TitleBarText
        AddHandler _rdp.ConnectionMenuChanged, Sub(s, e) _menu = e
        AddHandler _rdp.BadConnection, Sub(s, e) _bad.Add(e.ServerName)
        _listener.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Stop()
        _rdp.Dispose()
    End Sub

    Private ReadOnly Property Port As Integer
        Get
            Return CType(_listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Private Sub Load(Optional ByVal favoriteName As String = "")
        ' FavoriteName defaults to empty, so the title falls back to the server name; both retry
        ' options are on so the handler's counts apply.
        _rdp.Reset("New Connection", New RDPConnectionProperties() With {.ServerName = "127.0.0.1", .FavoriteName = favoriteName, .RDPPort = Me.Port, .AutoRedial = True, .AutoReconnect = True})
    End Sub

    ' Pumps the UI messages until the condition holds (or ms pass), then a little longer so late events show.
    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not condition() AndAlso sw.ElapsedMilliseconds < ms
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        ' Checked again after the loop, so a timeout returns False; the 20 passes that follow add
        ' about 200 ms.
        Dim ok As Boolean = condition()
        For i As Integer = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
        Return ok
    End Function

    <Fact>
    Public Sub ConnectsThenReconnectsAutomaticallyWhenTheServerDrops()
        Me.Load()
        Assert.Equal("New Connection", _title)
        _rdp.CallConnect()
        Assert.True(WaitFor(Function() _rdp.IsConnected))
        Assert.Equal("On 127.0.0.1", _title)
        Assert.True(_rdp.HasEverConnected)
        Assert.True(_menu.Disconnect AndAlso _menu.ScreenCapture AndAlso _menu.SaveToFavorites AndAlso Not _menu.Reconnect)
        Assert.Equal("&Reconnect", _menu.ReconnectText)

        ' Accepting the control's pending connection and closing it drops the link; stopping the
        ' listener then makes every reconnection attempt fail.
        _listener.AcceptTcpClient().Close()
        _listener.Stop()
        ' One connection, then the two reconnections the settings allow, then no more; no BadConnection.
        Assert.True(WaitFor(Function() _attempts = 3 AndAlso _menu.ReconnectText = "&Reconnect"))
        Assert.Equal(3, _attempts)
        Assert.False(_rdp.IsConnected)
        Assert.True(_menu.Reconnect AndAlso Not _menu.Disconnect)
        Assert.Equal("(127.0.0.1)", _title)
        Assert.Empty(_bad)
    End Sub

    <Fact>
    Public Sub ClosedPortRaisesBadConnectionAfterTheRedialsAndShowsWhy()
        _rdp.Size = New Size(745, 480) ' a tab of the main window at its default width
        Me.Load()
        ' With the port closed from the start, the first attempt and both redials fail: 1 + 2 = 3
        ' attempts, then one BadConnection.
        _listener.Stop()
        _rdp.CallConnect()
        Assert.True(WaitFor(Function() _bad.Count > 0))
        Assert.Equal({"127.0.0.1"}, _bad)
        Assert.Equal(3, _attempts)
        Assert.False(_rdp.HasEverConnected)
        ' The reason is on the tab's tool strip itself, not in its overflow menu.
        Dim reason As ToolStripItem = _rdp.Controls.OfType(Of ToolStrip)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "The remote computer could not be reached.")
        Assert.Equal(ToolStripItemPlacement.Main, reason.Placement)
    End Sub

    <Fact>
    Public Sub UserDisconnectNeitherRedialsNorReportsABadConnection()
        Me.Load()
        _rdp.CallConnect()
        Assert.True(WaitFor(Function() _rdp.IsConnected))
        _rdp.CallDisconnect()
        ' A condition that never holds just pumps messages for about 400 ms, long enough for an
        ' unwanted redial to show up in _attempts.
        WaitFor(Function() False, 200)
        Assert.False(_rdp.IsConnected)
        Assert.Equal(1, _attempts)
        Assert.Empty(_bad)
        Assert.Equal("(127.0.0.1)", _title)
        Assert.True(_menu.Reconnect AndAlso Not _menu.Disconnect)
    End Sub

    <Fact>
    Public Sub ResetReturnsAConnectedControlToANewTab()
        Me.Load()
        _rdp.CallConnect()
        Assert.True(WaitFor(Function() _rdp.IsConnected))
        ' Reset without properties drops the connection and forgets it was ever connected.
        _rdp.Reset("Fresh")
        WaitFor(Function() False, 200)
        Assert.False(_rdp.IsConnected)
        Assert.False(_rdp.HasEverConnected)
        Assert.Equal(1, _attempts)
        Assert.Equal("New Connection", _title)
        Assert.False(_menu.Reconnect OrElse _menu.Disconnect OrElse _menu.SaveToFavorites)
    End Sub

    <Fact>
    Public Sub TitleTokensAndMaxLength()
        ' With favorite "Fav": %D gives Fav, %r the server, %U the empty user, %P the port, %% one
        ' percent sign, and unknown %X stays as written.
        _styles.NewConnection = "%D|%r|%U|%P|%%|%X"
        Me.Load("Fav")
        Assert.Equal("Fav|127.0.0.1||" & Me.Port & "|%|%X", _title)
        Me.Load()
        _styles.MaxLength = 5
        _rdp.RaiseTitleBarChanged()
        Assert.Equal("127.0", _title)
        ' A tab that is not new is titled in the Disconnected style.
        _styles.MaxLength = 0
        _rdp.SetConnectionAsNotNew()
        _rdp.RaiseTitleBarChanged()
        Assert.Equal("(127.0.0.1)", _title)
    End Sub

    <Fact>
    Public Sub VersionAndGatewayWarningFollowWhatTheClientReports()
        Assert.Equal(Enums.RDPVersionType.Server2008_RDP6, _rdp.RDPVersion)
        ' The control reads these variables when it is built, so they are set before the second
        ' instance; the first keeps the default version.
        Environment.SetEnvironmentVariable("MSTSC_VERSION", "5.1.2600")
        Environment.SetEnvironmentVariable("MSTSC_GATEWAY_SUPPORTED", "0")
        Try
            Using older As New RDPControl.RDPControl()
                Assert.Equal(Enums.RDPVersionType.XP_RDP51, older.RDPVersion)
                Dim warnings As Integer = 0
                AddHandler older.TSGatewayDisableWarning, Sub(s, e) warnings += 1
                older.Reset("x", New RDPConnectionProperties() With {.ServerName = "127.0.0.1"})
                Assert.Equal(0, warnings)
                ' Without a gateway no warning comes; enabling it on a client that reports no
                ' gateway support raises one.
                older.Reset("x", New RDPConnectionProperties() With {.ServerName = "127.0.0.1", .TSGatewayEnabled = True})
                Assert.Equal(1, warnings)
            End Using
        Finally
            Environment.SetEnvironmentVariable("MSTSC_VERSION", Nothing)
            Environment.SetEnvironmentVariable("MSTSC_GATEWAY_SUPPORTED", Nothing)
        End Try
    End Sub
End Class
