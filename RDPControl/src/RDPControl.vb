Imports RDPProp
Imports System.Text.RegularExpressions

''' <summary>
''' One Remote Desktop session of a tab: connects, redials, reconnects automatically and disconnects, names its tab,
''' offers its state to the menus and starts screen captures. While it is not connected it shows the connection
''' properties editor; while connecting or connected it shows the Remote Desktop client. Tabs are pooled, so Reset
''' returns a used control to the state of a new tab.
''' </summary>
Public Class RDPControl
    Inherits UserControl

    Private Enum SessionState
        NewConnection
        Connecting
        Connected
        Disconnected
    End Enum

    Private WithEvents _ax As AxMSTSCLib.AxMsRdpClient6
    Private WithEvents _timer As New Timer()
    Private ReadOnly _editor As New RDPControlPropertyEditor() With {.Location = New Point(8, 8)}
    Private ReadOnly _editorPanel As New Panel() With {.Dock = DockStyle.Fill, .AutoScroll = True}
    Private ReadOnly _strip As New ToolStrip() With {.Dock = DockStyle.Bottom, .GripStyle = ToolStripGripStyle.Hidden}
    ''' <summary>Why the last attempt or session ended; it stays on the strip while buttons go to the overflow.</summary>
    Private ReadOnly _message As New ToolStripLabel() With {.Overflow = ToolStripItemOverflow.Never}
    Private ReadOnly _btnConnect, _btnReconnect, _btnDisconnect, _btnSave, _btnCapture, _btnRegion As ToolStripButton
    Private ReadOnly _fullMask As New RDPConnectionProperties()
    Private _autoDetect As Boolean
    Private _version As Enums.RDPVersionType
    Private _state As SessionState = SessionState.NewConnection
    Private _notNew As Boolean = False
    Private _hasEverConnected As Boolean = False
    Private _terminalVisible As Boolean = True
    Private _newTabText As String = ""
    ''' <summary>The properties of the last connection (or those Reset loaded).</summary>
    Private _props As New RDPConnectionProperties()
    Private _settings As New RDPControlEventArgs_RequestMiscApplicationSettings()
    ''' <summary>True while the automatic attempts are reconnections of a dropped session rather than redials.</summary>
    Private _reconnecting As Boolean = False
    ''' <summary>Automatic attempts made since the last user action or logon.</summary>
    Private _attempts As Integer = 0
    Private _userDisconnect As Boolean = False

    Public Event RequestTitleBarStyles(ByVal sender As Object, ByVal e As RDPControlEventArgs_RequestTitleBarStyles)
    Public Event TitleBarChanged(ByVal sender As Object, ByVal e As RDPControlEventArgs_TitleBarChanged)
    Public Event AddToMRUServers(ByVal sender As Object, ByVal e As RDPControlEventArgs_AddToMRUServers)
    Public Event RequestCurrentMRUList(ByVal sender As Object, ByVal e As RDPControlEventArgs_RequestCurrentMRUList)
    Public Event BadConnection(ByVal sender As Object, ByVal e As RDPControlEventArgs_BadConnection)
    Public Event SaveToFavoritesClicked(ByVal sender As Object, ByVal e As RDPControlEventArgs_SaveToFavorites)
    Public Event ScreenCaptureClicked(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ScreenRegionCaptureClicked(ByVal sender As Object, ByVal e As RDPControlEventArgs_RegionSelection)
    Public Event ConnectionMenuChanged(ByVal sender As Object, ByVal e As RDPControlEventArgs_ConnectionMenuChanged)
    Public Event RequestMiscApplicationSettings(ByVal sender As Object, ByVal e As RDPControlEventArgs_RequestMiscApplicationSettings)
    Public Event DoIHaveInputFocus(ByVal sender As Object, ByVal e As RDPControlEventArgs_DoIHaveInputFocus)
    Public Event TSGatewayDisableWarning(ByVal sender As Object, ByVal e As EventArgs)
    Public Event RequestAppWindowSize(ByVal sender As Object, ByVal e As RDPControlEventArgs_RequestAppWindowSize)
    Public Event CloseTabClicked(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SetFocusToMeNow(ByVal sender As Object, ByVal e As EventArgs)

#Region "Construction"
    ''' <summary>Detects the newest Remote Desktop client available.</summary>
    Public Sub New()
        Me.New(True, Enums.RDPVersionType.Auto)
    End Sub

    ''' <summary>Auto detects the client; any other version is used as given.</summary>
    Public Sub New(ByVal version As Enums.RDPVersionType)
        Me.New(version = Enums.RDPVersionType.Auto, version)
    End Sub

    Public Sub New(ByVal autoDetect As Boolean, ByVal version As Enums.RDPVersionType)
        _autoDetect = autoDetect
        _version = version
        Me.InitAxControl()
        _fullMask.SetValuesToNONNullForMasking()
        _fullMask.UseAutoFavoriteNamingForEmptyFavoriteNames = False
        _btnConnect = Me.AddButton("&Connect", Sub() Me.CallConnect())
        _btnReconnect = Me.AddButton("&Reconnect", Sub() Me.CallReconnect())
        _btnDisconnect = Me.AddButton("&Disconnect", Sub() Me.CallDisconnect())
        _btnSave = Me.AddButton("Save to &Favorites", Sub() Me.CallSaveToFavorites())
        _btnCapture = Me.AddButton("Screen Ca&pture", Sub() RaiseEvent ScreenCaptureClicked(Me, EventArgs.Empty))
        _btnRegion = Me.AddButton("Capture Re&gion", Sub() Me.CallScreenRegionCapture())
        Me.AddButton("C&lose Tab", Sub() Me.CallClose())
        _strip.Items.Add(_message)
        ' In a tab, the editor's Save button keeps the connection as a favorite.
        AddHandler _editor.SaveButtonClicked, Sub() Me.CallSaveToFavorites()
        _editorPanel.Controls.Add(_editor)
        Me.Controls.Add(_editorPanel)
        Me.Controls.Add(_strip)
        Me.Size = New Size(400, 300)
        Me.UpdateToolStripAndMenus(False)
    End Sub

    ''' <summary>Creates the Remote Desktop client; a detected version is read from the version the client reports.</summary>
    Private Sub InitAxControl()
        Try
            _ax = New AxMSTSCLib.AxMsRdpClient6()
        Catch ex As Exception
            Throw New RDPNotRegisteredException("No Remote Desktop client could be created.", ex)
        End Try
        If _autoDetect Then
            Select Case Val(_ax.Version)
                Case Is >= 6 : _version = Enums.RDPVersionType.Server2008_RDP6
                Case Is >= 5.2 : _version = Enums.RDPVersionType.Server2003_RDP52
                Case Is >= 5.1 : _version = Enums.RDPVersionType.XP_RDP51
                Case Else : _version = Enums.RDPVersionType.Win2000_RDP5
            End Select
        End If
        _ax.Dock = DockStyle.Fill
        _ax.Visible = False
        Me.Controls.Add(_ax)
    End Sub

    Private Function AddButton(ByVal text As String, ByVal click As EventHandler) As ToolStripButton
        Dim b As New ToolStripButton(text, Nothing, click)
        _strip.Items.Add(b)
        Return b
    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then _timer.Dispose()
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property RDPVersion As Enums.RDPVersionType
        Get
            Return _version
        End Get
    End Property

    Public ReadOnly Property RDPVersionString As String
        Get
            Return _ax.Version
        End Get
    End Property

    Public ReadOnly Property IsConnected As Boolean
        Get
            Return _state = SessionState.Connected
        End Get
    End Property

    ''' <summary>True once a session logged on since the last Reset.</summary>
    Public ReadOnly Property HasEverConnected As Boolean
        Get
            Return _hasEverConnected
        End Get
    End Property

    Public Property InlineAutoComplete As Boolean
        Get
            Return _editor.InlineAutoComplete
        End Get
        Set(ByVal value As Boolean)
            _editor.InlineAutoComplete = value
        End Set
    End Property

    ''' <summary>False hides the Remote Desktop client (a page that is not on screen).</summary>
    Public Property TerminalVisibility As Boolean
        Get
            Return _terminalVisible
        End Get
        Set(ByVal value As Boolean)
            _terminalVisible = value
            Me.ShowParts()
        End Set
    End Property

    Private ReadOnly Property InSession As Boolean
        Get
            Return _state = SessionState.Connecting OrElse _state = SessionState.Connected
        End Get
    End Property
#End Region

#Region "Commands"
    ''' <summary>
    ''' Drops any session and pending attempt and loads a copy of properties (or empty ones): the control is a new
    ''' tab titled from NewTabText.
    ''' </summary>
    Public Sub Reset(ByVal NewTabText As String, Optional ByVal properties As RDPConnectionProperties = Nothing)
        _timer.Stop()
        Dim wasInSession As Boolean = Me.InSession
        _state = SessionState.NewConnection
        If wasInSession Then _ax.Disconnect()
        For Each r As RegionSelectionControl In Me.Controls.OfType(Of RegionSelectionControl)().ToList()
            r.Dispose()
        Next
        _newTabText = NewTabText
        _props = If(properties Is Nothing, New RDPConnectionProperties(), New RDPConnectionProperties(properties))
        _editor.SetProperties(_props)
        _notNew = False
        _hasEverConnected = False
        _reconnecting = False
        _attempts = 0
        _message.Text = ""
        Dim mru As New RDPControlEventArgs_RequestCurrentMRUList()
        RaiseEvent RequestCurrentMRUList(Me, mru)
        If mru.MRUList IsNot Nothing Then Me.UpdateMRU(mru.MRUList)
        If _props.TSGatewayEnabled AndAlso Not _ax.TransportSettings.GatewayIsSupported Then RaiseEvent TSGatewayDisableWarning(Me, EventArgs.Empty)
        Me.ShowParts()
        Me.RaiseTitleBarChanged()
        Me.UpdateToolStripAndMenus()
    End Sub

    ''' <summary>Connects with the editor's properties; with no server the editor gets the focus instead.</summary>
    Public Sub CallConnect()
        If Me.InSession Then Exit Sub
        Dim p As RDPConnectionProperties = Me.CurrentProperties()
        If p.ServerName = "" Then
            _editor.Focus()
            Exit Sub
        End If
        _props = p
        _timer.Stop()
        _attempts = 0
        _reconnecting = False
        RaiseEvent AddToMRUServers(Me, New RDPControlEventArgs_AddToMRUServers(p.ServerName))
        Me.StartConnect()
    End Sub

    ''' <summary>Cancels a pending redial or reconnection; otherwise connects again with the last properties.</summary>
    Public Sub CallReconnect()
        If _timer.Enabled Then
            _timer.Stop()
            _reconnecting = False
            Me.RaiseTitleBarChanged()
            Me.UpdateToolStripAndMenus()
        ElseIf _state = SessionState.Disconnected Then
            _attempts = 0
            _reconnecting = False
            Me.StartConnect()
        End If
    End Sub

    ''' <summary>The user's disconnect: no redial, no reconnection, no BadConnection.</summary>
    Public Sub CallDisconnect()
        _userDisconnect = True
        _timer.Stop()
        _reconnecting = False
        If Me.InSession Then
            _ax.Disconnect()
        Else
            Me.RaiseTitleBarChanged()
            Me.UpdateToolStripAndMenus()
        End If
    End Sub

    Public Sub CallClose()
        RaiseEvent CloseTabClicked(Me, EventArgs.Empty)
    End Sub

    Public Sub CallSaveToFavorites()
        Dim p As RDPConnectionProperties = Me.CurrentProperties()
        RaiseEvent SaveToFavoritesClicked(Me, New RDPControlEventArgs_SaveToFavorites(p, p.Password))
    End Sub

    ''' <summary>Lays a hidden region-selection overlay over the control; the host fills and shows it, or it goes.</summary>
    Public Sub CallScreenRegionCapture()
        Dim r As New RegionSelectionControl() With {.Visible = False}
        Me.Controls.Add(r)
        RaiseEvent ScreenRegionCaptureClicked(Me, New RDPControlEventArgs_RegionSelection(r))
        If Not r.IsDisposed AndAlso r.BackgroundImage Is Nothing Then r.Close()
    End Sub

    ''' <summary>A tab opened from a favorite or the command line is titled as disconnected, not as new.</summary>
    Public Sub SetConnectionAsNotNew()
        _notNew = True
    End Sub

    Public Sub FocusToTerminalOrConnectionProperties()
        If Me.IsConnected Then
            _ax.Focus()
        Else
            _editor.Focus()
        End If
    End Sub

    Public Sub UpdateMRU(ByVal MRUList As ArrayList)
        _editor.UpdateMRU(MRUList)
    End Sub
#End Region

#Region "Title and menus"
    ''' <summary>
    ''' Titles the tab with the host's pattern for the current state: %D display name (favorite name, else server),
    ''' %R remote computer, %U user name, %P port, %% a percent sign; cut to MaxLength when that is above 0.
    ''' </summary>
    Public Sub RaiseTitleBarChanged()
        Dim styles As New RDPControlEventArgs_RequestTitleBarStyles()
        If Not String.IsNullOrEmpty(_newTabText) Then styles.NewConnection = _newTabText
        RaiseEvent RequestTitleBarStyles(Me, styles)
        Dim pattern As String
        If _state = SessionState.NewConnection AndAlso Not _notNew Then
            pattern = styles.NewConnection
        ElseIf _state = SessionState.Connecting Then
            pattern = styles.Connecting
        ElseIf _state = SessionState.Connected Then
            pattern = styles.Connected
        Else
            pattern = styles.Disconnected
        End If
        Dim title As String = Regex.Replace(If(pattern, ""), "%[DRUP%]", AddressOf Me.TitleToken, RegexOptions.IgnoreCase)
        If styles.MaxLength > 0 AndAlso title.Length > styles.MaxLength Then title = title.Substring(0, styles.MaxLength)
        RaiseEvent TitleBarChanged(Me, New RDPControlEventArgs_TitleBarChanged(title))
    End Sub

    Private Function TitleToken(ByVal m As Match) As String
        Select Case m.Value.ToUpper()
            Case "%D" : Return If(String.IsNullOrEmpty(_props.FavoriteName), _props.ServerName, _props.FavoriteName)
            Case "%R" : Return _props.ServerName
            Case "%U" : Return _props.UserName
            Case "%P" : Return _props.RDPPort.ToString()
            Case Else : Return "%"
        End Select
    End Function

    Public Sub RaiseConnectionMenuChanged()
        RaiseEvent ConnectionMenuChanged(Me, Me.MenuState())
    End Sub

    Private Function MenuState() As RDPControlEventArgs_ConnectionMenuChanged
        Dim m As New RDPControlEventArgs_ConnectionMenuChanged()
        m.Reconnect = _timer.Enabled OrElse _state = SessionState.Disconnected
        m.ScreenCapture = Me.IsConnected
        m.Disconnect = Me.InSession
        m.SaveToFavorites = Me.CurrentProperties().ServerName <> ""
        If _timer.Enabled Then m.ReconnectText &= If(_reconnecting, " (cancel automatic reconnection)", " (cancel redial)")
        Return m
    End Function

    ''' <summary>Refreshes the control's own buttons; raise also tells the menus through ConnectionMenuChanged.</summary>
    Public Sub UpdateToolStripAndMenus(Optional ByVal raise As Boolean = True)
        Dim m As RDPControlEventArgs_ConnectionMenuChanged = Me.MenuState()
        Dim capturing As Boolean = Me.Controls.OfType(Of RegionSelectionControl)().Any()
        _btnConnect.Enabled = Not m.Disconnect
        _btnReconnect.Enabled = m.Reconnect
        _btnReconnect.Text = m.ReconnectText
        _btnDisconnect.Enabled = m.Disconnect
        _btnSave.Enabled = m.SaveToFavorites
        _btnCapture.Enabled = m.ScreenCapture AndAlso Not capturing
        _btnRegion.Enabled = m.ScreenCapture AndAlso Not capturing
        If raise Then RaiseEvent ConnectionMenuChanged(Me, m)
    End Sub

    ''' <summary>The client while connecting or connected, the editor otherwise; the status bar unless hidden.</summary>
    Private Sub ShowParts()
        _ax.Visible = Me.InSession AndAlso _terminalVisible
        _editorPanel.Visible = Not Me.InSession
        _strip.Visible = Not (Me.InSession AndAlso _props.HideStatusBar)
    End Sub

    Private Function CurrentProperties() As RDPConnectionProperties
        If Me.InSession Then Return _props
        Return _editor.GetProperties(New RDPConnectionProperties(_props), _fullMask)
    End Function
#End Region

#Region "Connection"
    ''' <summary>One connection attempt with _props: the user's, a redial or an automatic reconnection.</summary>
    Private Sub StartConnect()
        _settings = New RDPControlEventArgs_RequestMiscApplicationSettings()
        RaiseEvent RequestMiscApplicationSettings(Me, _settings)
        Dim area As New RDPControlEventArgs_RequestAppWindowSize() With {.AppWindowSize = Me.Size}
        RaiseEvent RequestAppWindowSize(Me, area)
        ' An imported server may carry its port ("host:port").
        Dim parts() As String = _props.ServerName.Split(":"c)
        Dim port As Integer
        _ax.Server = parts(0)
        _ax.AdvancedSettings2.RDPPort = If(parts.Length = 2 AndAlso Integer.TryParse(parts(1), port), port, _props.RDPPort)
        _ax.UserName = _props.UserName
        _ax.Domain = _props.DomainName
        If _props.DesktopWidth > 0 AndAlso _props.DesktopHeight > 0 Then
            _ax.DesktopWidth = _props.DesktopWidth
            _ax.DesktopHeight = _props.DesktopHeight
        Else ' fit the desktop to the tab area
            _ax.DesktopWidth = area.AppWindowSize.Width
            _ax.DesktopHeight = area.AppWindowSize.Height - area.OuterTabPanelSize.Height - If(_props.HideStatusBar, 0, _strip.Height)
        End If
        _ax.ColorDepth = CInt(_props.BitDepth)
        With _ax.AdvancedSettings2
            .ClearTextPassword = _props.Password
            .SmartSizing = _props.ScaleDesktopToFit
            .RedirectDrives = _props.ResourceDrives
            .RedirectPrinters = _props.ResourcePrinters
            .RedirectPorts = _props.ResourceSerialPorts
            .RedirectSmartCards = _props.ResourceSmartCards
            .RedirectClipboard = _props.ResourceClipboard
            .Compress = If(_props.DisableCompression, 0, 1)
            .BitmapPersistence = If(_props.CacheBitmaps, 1, 0)
            .AuthenticationLevel = CUInt(_props.AuthenticationLevel)
            .EnableCredSspSupport = _props.NetworkLevelAuthentication
            .ConnectToAdministerServer = _props.ConnectToConsole
            .PublicMode = Not _settings.PublicModeDisabled
        End With
        With _ax.SecuredSettings2
            .StartProgram = If(_props.StartProgramAfterLogon, _props.StartProgramPath, "")
            .WorkDir = If(_props.StartProgramAfterLogon, _props.StartProgramWorkingFolder, "")
            .AudioRedirectionMode = CInt(_props.AudioRedirectionMode)
            .KeyboardHookMode = CInt(_props.KeyboardHookMode)
        End With
        _ax.TransportSettings.GatewayHostname = If(_props.TSGatewayEnabled, _props.TSGatewayServer, "")
        _state = SessionState.Connecting
        _userDisconnect = False
        _message.Text = ""
        Me.ShowParts()
        Me.RaiseTitleBarChanged()
        Me.UpdateToolStripAndMenus()
        _ax.Connect()
    End Sub

    Private Sub _ax_OnConnected(ByVal sender As Object, ByVal e As EventArgs) Handles _ax.OnConnected
        _state = SessionState.Connected
        Me.ShowParts()
        Me.RaiseTitleBarChanged()
        Me.UpdateToolStripAndMenus()
    End Sub

    ''' <summary>Logged on: the attempt series ends; the session takes the input focus if it may.</summary>
    Private Sub _ax_OnLoginComplete(ByVal sender As Object, ByVal e As EventArgs) Handles _ax.OnLoginComplete
        _hasEverConnected = True
        _attempts = 0
        _reconnecting = False
        If _settings.MayIStealFocusAfterConnecting Then
            RaiseEvent SetFocusToMeNow(Me, EventArgs.Empty)
            _ax.Focus()
        Else
            Dim f As New RDPControlEventArgs_DoIHaveInputFocus()
            RaiseEvent DoIHaveInputFocus(Me, f)
            If f.DoIHaveInputFocus Then _ax.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A failed attempt redials (when the properties ask for it) and raises BadConnection once no redial is left; a
    ''' dropped session reconnects automatically (when asked); the user's disconnect does neither.
    ''' </summary>
    Private Sub _ax_OnDisconnected(ByVal sender As Object, ByVal e As AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent) Handles _ax.OnDisconnected
        If _state = SessionState.NewConnection Then Exit Sub ' dropped by Reset
        Dim wasConnected As Boolean = _state = SessionState.Connected
        _state = SessionState.Disconnected
        _message.Text = _ax.GetErrorDescription(e.discReason)
        If Not _userDisconnect Then
            _reconnecting = _reconnecting OrElse wasConnected
            If _reconnecting Then
                If _props.AutoReconnect Then Me.Schedule(_settings.ReconnectionDelay, _settings.ReconnectionTimes)
            Else
                If _props.AutoRedial Then Me.Schedule(_settings.RedialDelay, _settings.RedialTimes)
                If Not _timer.Enabled Then RaiseEvent BadConnection(Me, New RDPControlEventArgs_BadConnection(_props.ServerName))
            End If
        End If
        Me.ShowParts()
        Me.RaiseTitleBarChanged()
        Me.UpdateToolStripAndMenus()
        If (wasConnected OrElse _reconnecting) AndAlso Not _timer.Enabled AndAlso _settings.AutomaticallyCloseOnDisconnection Then
            RaiseEvent CloseTabClicked(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>Schedules the next automatic attempt unless times (0 = no limit) attempts were made.</summary>
    Private Sub Schedule(ByVal delaySeconds As Decimal, ByVal times As Decimal)
        If times = 0 OrElse _attempts < times Then
            _timer.Interval = Math.Max(1, CInt(delaySeconds * 1000))
            _timer.Start()
        End If
    End Sub

    Private Sub _timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        _timer.Stop()
        _attempts += 1
        Me.StartConnect()
    End Sub
#End Region

End Class
