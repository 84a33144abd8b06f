Imports System.Collections.Specialized
Imports RDPProp

''' <summary>
''' The connection-properties editor: shown in RDPPropertiesEditor (default connection, favorites,
''' batch edit) and inside a RDPControl that is not connected. One control per property of
''' RDPConnectionProperties, named after it; a properties mask decides which fields are read back.
''' </summary>
Public Class RDPControlPropertyEditor
    Inherits UserControl

    ''' <summary>
    ''' Both events come only from the Save and Cancel buttons built in the constructor; the editor
    ''' writes nothing back by itself, so the host must call GetProperties in its handler.
    ''' </summary>
    Public Event SaveButtonClicked(ByVal sender As Object, ByVal e As EventArgs)
    Public Event CancelButtonClicked(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Pages and fields: ">Page", then "Property|Label". Password and TSGatewayPassword are masked by
    ''' PasswordMask and TSGatewayPasswordMask.
    ''' </summary>
    Private Shared ReadOnly FieldLayout() As String = {
        ">Logon", "ServerName|&Remote Computer:", "FavoriteName|&Display Name:", "UserName|&Username:",
        "Password|&Password:", "DomainName|Do&main:", "RDPPort|RDP P&ort:", "ConnectToConsole|Co&nnect to console",
        "AutoRedial|Automatically ""redial"" on error",
        ">Display", "DesktopDisplayMode|Screen mode:", "DesktopWidth|Width (0 = fit to window):",
        "DesktopHeight|Height (0 = fit to window):", "BitDepth|Color depth:",
        "ScaleDesktopToFit|Scale oversized desktop to fit in tab pane", "HideStatusBar|&Hide status bar while connected",
        ">Local Resources", "AudioRedirectionMode|Remote sound:", "KeyboardHookMode|Windows key combinations:",
        "ResourceDrives|&Disk drives", "ResourceDrivesList|Drives (* = all):", "ResourceDevices|Devices",
        "ResourceDevicesList|Devices (separate with ;):", "ResourceClipboard|Clipboard", "ResourcePrinters|&Printers",
        "ResourceSerialPorts|Se&rial ports", "ResourceSmartCards|S&mart cards",
        ">Programs", "StartProgramAfterLogon|Start the following program on connection",
        "StartProgramPath|Program path:", "StartProgramWorkingFolder|Start in folder:",
        ">Experience", "DisplayDesktopBackground|Allow &desktop background",
        "DisplayContentsWhileDragging|&Show contents of window while dragging",
        "DisplayMenuWindowAnimations|Allow &menu and window animations", "DisplayThemes|Allow &themed GUI",
        "DisplayCursorShadows|Allow s&hadows under cursors", "DisplayCursorBlinking|Allow &blinking cursor",
        "DisplayDesktopComposition|Allow desktop composition", "DisplayFontSmoothing|Allow font smoothing",
        "CacheBitmaps|C&ache bitmaps", "AutoReconnect|Automatically reconnect if connection is dropped",
        "DisableCompression|Disable Remote Desktop Protocol compression",
        ">Advanced", "AuthenticationLevel|Server authentication:",
        "NetworkLevelAuthentication|Enable Network Level Authentication", "TSGatewayEnabled|Use gateway",
        "TSGatewayAutoDetect|Use automatic gateway settings", "TSGatewayServer|Gateway server:",
        "TSGatewayUsername|Gateway username:", "TSGatewayPassword|Gateway password:", "TSGatewayDomain|Gateway domain:",
        "TSGatewayLogonAuthMethod|Gateway logon method:", "TSGatewayBypassForLocal|Bypass gateway server for local addresses"}

    ''' <summary>Choice texts of each enum, one per distinct value in ascending order (NotSet left out).</summary>
    Private Shared ReadOnly EnumTexts As New Dictionary(Of Type, String()) From {
        {GetType(Enums.DisplayMode), {"Window", "Full screen", "Limited to the screen resolution"}},
        {GetType(Enums.RDPColorDepth), {"8 bit (256 colors)", "15 bit (32768 colors)", "16 bit (65536 colors)", "24 bit (16777216 colors)", "32 bit"}},
        {GetType(Enums.RDPKeyboardHookMode), {"Leave on this computer", "Send to remote computer", "Only in full screen mode"}},
        {GetType(Enums.RDPAudioRedirection), {"Bring to this computer", "Leave at remote computer", "Do not play"}},
        {GetType(Enums.RDPAuthLevel), {"Use RDP security layer only (no mutual authentication)", "Require TLS mutual authentication and encryption", "Attempt TLS but allow only RDP security if TLS is unavailable"}},
        {GetType(Enums.TSGatewayLogonMethod), {"Pass through", "Smart card", "Stored credentials"}}}

    ''' <summary>
    ''' Maps each property name to its control, in FieldLayout order; every other member walks this
    ''' and reflects on RDPConnectionProperties by key, so each key must name a public property
    ''' there, or PropertyOf returns Nothing and the lookup fails.
    ''' </summary>
    Private ReadOnly _fields As New Dictionary(Of String, Control)
    ''' <summary>
    ''' Created with the field, not in the constructor, so UpdateMRU and InlineAutoComplete always
    ''' have a box to work on; the constructor places it as the ServerName control.
    ''' </summary>
    Private ReadOnly _serverBox As New ComboBox
    ''' <summary>
    ''' Set by the constructor when it builds the Password row; PasswordSavingIsDisabledNotification
    ''' renames it.
    ''' </summary>
    Private _labelPassword As Label = Nothing
    ''' <summary>
    ''' Nothing until a mask is applied, and IsIncluded treats Nothing as including every field, so
    ''' a fresh editor has all fields enabled.
    ''' </summary>
    Private _mask As RDPConnectionProperties = Nothing
    Private _passwordSavingDisabled As Boolean = False
    Private _overrideTSGatewayChecking As Boolean = False

    ''' <summary>Kept for the host; this editor has no capture or rename buttons of its own.</summary>
    Public Property AllowedToScreenCaptureOrChangeDisplayName() As Boolean
    ''' <summary>Set when the editor sits in a dialog, whose servers must not go into the recent-server list.</summary>
    Public Property DisableMRUUpdating() As Boolean

    Public Sub New()
        ' The page tabs take no focus, so focusing the editor puts the caret into the server box.
        Dim tabs As New TabControl With {.Dock = DockStyle.Fill, .TabStop = False}
        ' Stays Nothing until the first ">" line, so FieldLayout must open with a page line before
        ' any field row.
        Dim grid As TableLayoutPanel = Nothing

        For Each line As String In FieldLayout
            If line.StartsWith(">") Then
                ' Two columns: labels size to their text, and the inputs take the remaining width.
                grid = New TableLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .ColumnCount = 2}
                grid.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
                grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
                Dim page As New TabPage(line.Substring(1))
                page.Controls.Add(grid)
                tabs.TabPages.Add(page)
                Continue For
            End If

            ' The first part names the property and the second is the caption, e.g. "RDPPort|RDP
            ' P&ort:" gives RDPPort and "RDP P&ort:".
            Dim name As String = line.Split("|"c)(0), text As String = line.Split("|"c)(1)
            Dim t As Type = PropertyOf(name).PropertyType
            Dim ctl As Control
            ' ServerName is tested before the type checks, so it always gets the shared server
            ' box.
            If name = "ServerName" Then
                _serverBox.AutoCompleteSource = AutoCompleteSource.ListItems
                _serverBox.AutoCompleteMode = AutoCompleteMode.Suggest
                ctl = _serverBox
            ElseIf t Is GetType(Boolean) Then
                ctl = New CheckBox With {.Text = text, .AutoSize = True}
            ElseIf t Is GetType(Integer) Then
                ' This limit applies to every Integer field, ports and sizes alike, and the
                ' default Minimum is 0; SetProperties assigns Value directly, which raises
                ' ArgumentOutOfRangeException for a stored number outside 0 to 65535.
                ctl = New NumericUpDown With {.Maximum = 65535}
            ElseIf t.IsEnum Then
                Dim choices As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
                ' Item i stands for EnumValues(t)(i), the i-th smallest non-negative value, so the
                ' texts in EnumTexts must follow that order.
                choices.Items.AddRange(EnumTexts(t))
                ctl = choices
            Else
                ' Strings and StringCollection fields both end up here; only names ending in
                ' "Password" get masked input.
                ctl = New TextBox With {.UseSystemPasswordChar = name.EndsWith("Password")}
            End If
            ctl.Name = name

            ' Rows are appended one at a time, so each field lands in the next free row of the
            ' current page.
            Dim row As Integer = grid.RowCount
            grid.RowCount = row + 1
            ' Check boxes carry their own caption, so they take both columns and get no separate
            ' label.
            If TypeOf ctl Is CheckBox Then
                grid.Controls.Add(ctl, 0, row)
                grid.SetColumnSpan(ctl, 2)
            Else
                Dim caption As New Label With {.Text = text, .AutoSize = True, .Anchor = AnchorStyles.Left}
                If name = "Password" Then _labelPassword = caption
                ctl.Anchor = AnchorStyles.Left Or AnchorStyles.Right
                grid.Controls.Add(caption, 0, row)
                grid.Controls.Add(ctl, 1, row)
            End If
            ' Add throws on a repeated key, so each property may appear only once in FieldLayout.
            _fields.Add(name, ctl)
        Next

        ' Right-to-left flow puts the first-added Cancel at the right edge with Save to its left.
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
        Dim cancel As New Button With {.Text = "&Cancel"}
        Dim save As New Button With {.Text = "Sa&ve"}
        AddHandler cancel.Click, Sub() RaiseEvent CancelButtonClicked(Me, EventArgs.Empty)
        AddHandler save.Click, Sub() RaiseEvent SaveButtonClicked(Me, EventArgs.Empty)
        buttons.Controls.AddRange(New Control() {cancel, save})

        ' WinForms docks the last-added control first, so the bottom button strip claims its space
        ' before the tabs fill what is left.
        Me.Controls.Add(tabs)
        Me.Controls.Add(buttons)
        Me.Size = New Size(374, 256)
    End Sub

    ''' <summary>Server box completion: SuggestAppend when True, Suggest when False.</summary>
    Public Property InlineAutoComplete() As Boolean
        Get
            ' Only SuggestAppend reads as True; any other mode set on the box reads as False.
            Return _serverBox.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End Get
        Set(ByVal value As Boolean)
            _serverBox.AutoCompleteMode = If(value, AutoCompleteMode.SuggestAppend, AutoCompleteMode.Suggest)
        End Set
    End Property

    ''' <summary>
    ''' False: the gateway fields are disabled when the Remote Desktop client has no gateway support.
    ''' True (batch edit): they stay available.
    ''' </summary>
    Public Property OverrideTSGatewayCheckingBehavior() As Boolean
        Get
            Return _overrideTSGatewayChecking
        End Get
        Set(ByVal value As Boolean)
            ' The enabled states are reapplied at once, which builds a fresh client object to
            ' query gateway support.
            _overrideTSGatewayChecking = value
            ApplyEnabledStates()
        End Set
    End Property

    ''' <summary>Fills the server box with the recent servers; the typed server stays.</summary>
    Public Sub UpdateMRU(ByVal MRUList As ArrayList)
        ' The typed text is kept across the refill and put back afterwards, so replacing the list
        ' does not lose it.
        Dim server As String = _serverBox.Text
        _serverBox.Items.Clear()
        ' A Nothing list just leaves the box without suggestions.
        If MRUList IsNot Nothing Then _serverBox.Items.AddRange(MRUList.ToArray())
        _serverBox.Text = server
    End Sub

    ''' <summary>Shows every field of props.</summary>
    Public Sub SetProperties(ByVal props As RDPConnectionProperties)
        For Each field As KeyValuePair(Of String, Control) In _fields
            Dim t As Type = PropertyOf(field.Key).PropertyType
            Dim value As Object = PropertyOf(field.Key).GetValue(props, Nothing)
            If t Is GetType(Boolean) Then
                DirectCast(field.Value, CheckBox).Checked = CBool(value)
            ElseIf t Is GetType(Integer) Then
                DirectCast(field.Value, NumericUpDown).Value = CInt(value)
            ElseIf t.IsEnum Then
                ' A stored NotSet, or any value missing from EnumValues, gives index -1 and leaves
                ' the box unselected; GetProperties then skips that field, so the stored value
                ' survives a round trip.
                DirectCast(field.Value, ComboBox).SelectedIndex = Array.IndexOf(EnumValues(t), Convert.ToInt32(value))
            ElseIf t Is GetType(StringCollection) Then
                ' The list is joined with ";" to match the split in GetProperties, e.g. {"A","B"}
                ' shows as "A;B".
                field.Value.Text = String.Join(";", DirectCast(value, StringCollection).Cast(Of String).ToArray())
            Else
                field.Value.Text = CStr(value)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the shown values into props, but only the fields that mask includes (Nothing includes
    ''' all), and never the passwords once saving them is disabled. Returns props.
    ''' </summary>
    Public Function GetProperties(ByVal props As RDPConnectionProperties, ByVal mask As RDPConnectionProperties) As RDPConnectionProperties
        For Each field As KeyValuePair(Of String, Control) In _fields
            ' Skipped fields keep whatever value props already holds, so a partial mask edits only
            ' the included fields.
            If Not IsIncluded(mask, field.Key) OrElse (_passwordSavingDisabled AndAlso field.Key.EndsWith("Password")) Then Continue For
            Dim t As Type = PropertyOf(field.Key).PropertyType
            Dim value As Object
            If t Is GetType(Boolean) Then
                value = DirectCast(field.Value, CheckBox).Checked
            ElseIf t Is GetType(Integer) Then
                ' NumericUpDown holds a Decimal, which CInt rounds back to an Integer.
                value = CInt(DirectCast(field.Value, NumericUpDown).Value)
            ElseIf t.IsEnum Then
                Dim index As Integer = DirectCast(field.Value, ComboBox).SelectedIndex
                ' With nothing selected, the property is left as it was instead of being set to a
                ' guessed value.
                If index < 0 Then Continue For
                ' Enum.ToObject turns the Integer back into the enum type so that SetValue accepts
                ' it.
                value = [Enum].ToObject(t, EnumValues(t)(index))
            ElseIf t Is GetType(StringCollection) Then
                Dim devices As New StringCollection
                ' Empty entries are dropped, so "A;;B;" gives two items and an empty box gives an
                ' empty collection rather than Nothing.
                devices.AddRange(field.Value.Text.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries))
                value = devices
            Else
                value = field.Value.Text
            End If
            ' The gateway password is stored through SetTSGatewayPassword rather than its property
            ' setter.
            If field.Key = "TSGatewayPassword" Then
                props.SetTSGatewayPassword(CStr(value))
            Else
                PropertyOf(field.Key).SetValue(props, value, Nothing)
            End If
        Next
        ' The same instance passed in is filled in place and returned.
        Return props
    End Function

    ''' <summary>Disables every field that mask leaves out.</summary>
    Public Sub DisableAvailableUIChoicesFromPropertiesMask(ByVal mask As RDPConnectionProperties)
        ' This mask only drives the enabled states; GetProperties filters by its own mask
        ' argument.
        _mask = mask
        ApplyEnabledStates()
    End Sub

    ''' <summary>Empties and disables the password boxes and says that passwords are not saved.</summary>
    Public Sub PasswordSavingIsDisabledNotification()
        ' The flag is never cleared in this class, so once set, passwords stay blank and disabled
        ' and are never read back.
        _passwordSavingDisabled = True
        _fields("Password").Text = ""
        _fields("TSGatewayPassword").Text = ""
        _labelPassword.Text = "&Password (not saved):"
        ApplyEnabledStates()
    End Sub

    Private Sub ApplyEnabledStates()
        ' This is worked out once per call; with the override on, the client is never asked.
        Dim gatewayUnavailable As Boolean = Not _overrideTSGatewayChecking AndAlso Not ClientSupportsGateway()
        For Each field As KeyValuePair(Of String, Control) In _fields
            ' A field is enabled only if the mask includes it, it is not a password blocked by
            ' disabled saving, and it is not a gateway field while the gateway is unavailable.
            field.Value.Enabled = IsIncluded(_mask, field.Key) AndAlso
                Not (_passwordSavingDisabled AndAlso field.Key.EndsWith("Password")) AndAlso
                Not (gatewayUnavailable AndAlso field.Key.StartsWith("TSGateway"))
        Next
    End Sub

    Private Shared Function ClientSupportsGateway() As Boolean
        ' A throwaway client is created on each call just to read the flag, and Using disposes it.
        Using client As New AxMSTSCLib.AxMsRdpClient6
            Return client.TransportSettings.GatewayIsSupported
        End Using
    End Function

    ''' <summary>
    ''' Whether mask includes the field: a string or list that is not Nothing, a True Boolean, a
    ''' non-zero Integer, an enum other than NotSet (-1).
    ''' </summary>
    Private Shared Function IsIncluded(ByVal mask As RDPConnectionProperties, ByVal fieldName As String) As Boolean
        If mask Is Nothing Then Return True
        ' Password fields are judged by their PasswordMask and TSGatewayPasswordMask companions,
        ' not by the password values themselves.
        Dim value As Object = PropertyOf(If(fieldName.EndsWith("Password"), fieldName & "Mask", fieldName)).GetValue(mask, Nothing)
        If value Is Nothing Then Return False
        If TypeOf value Is Boolean Then Return CBool(value)
        If TypeOf value Is Integer Then Return CInt(value) <> 0
        ' Every enum member other than the NotSet value -1 counts as included.
        If value.GetType.IsEnum Then Return Convert.ToInt32(value) <> -1
        ' Any other value that is not Nothing, such as a string or a list, includes the field.
        Return True
    End Function

    Private Shared Function PropertyOf(ByVal name As String) As Reflection.PropertyInfo
        ' GetProperty returns Nothing when no public property has that name.
        Return GetType(RDPConnectionProperties).GetProperty(name)
    End Function

    ''' <summary>The distinct values of an enum in ascending order, NotSet left out.</summary>
    Private Shared Function EnumValues(ByVal t As Type) As Integer()
        ' Negative values are dropped and aliases merge, so members valued -1, 0, 1, 2 give {0, 1,
        ' 2}, one per choice text in EnumTexts.
        Return [Enum].GetValues(t).Cast(Of Object).Select(Function(v) Convert.ToInt32(v)).Where(Function(v) v >= 0).Distinct().OrderBy(Function(v) v).ToArray()
    End Function
End Class
