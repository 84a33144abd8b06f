Public Class RDPProperties
    Private _isDefault As Boolean = False           'is the default connection we're saving
    Private _properties As RDPProp.RDPConnectionProperties = Nothing
    Private _nameBoxesTied As Boolean = False       'are the display name and computer name boxes synced together?
    Public Sub New(Optional ByVal isDefault As Boolean = False, Optional ByVal title As String = "", Optional ByVal existingProperties As RDPProp.RDPConnectionProperties = Nothing)
        InitializeComponent()

        'save the isdefault parameter to the boolean
        _isDefault = isDefault

        'populate the connection properties
        If My.Settings.DefaultConnection IsNot Nothing Then
            ' A new favorite starts from the saved default connection, or from plain defaults if
            ' none has been saved.
            _properties = New RDPProp.RDPConnectionProperties(My.Settings.DefaultConnection)
        Else
            _properties = New RDPProp.RDPConnectionProperties
        End If

        If _isDefault Then
            'we are working with the default connection settings


            'disable the name fields for the default connection
            If title = "" Then
                Me.Text = "Default Connection Properties"
            Else
                Me.Text = title
            End If
            TextBoxComputer.Text = ""
            ' The default connection has no server or display name, so these boxes are disabled.
            TextBoxComputer.Enabled = False
            TextBoxDisplayName.Text = ""
            TextBoxDisplayName.Enabled = False
        Else
            'this is a favorite connection
            If title <> "" Then Me.Text = title
            If existingProperties IsNot Nothing Then
                ' When editing an existing favorite, its properties replace the defaults.
                _properties = New RDPProp.RDPConnectionProperties(existingProperties)
            End If

            'disable the password field if we are supposed to be
            If My.Settings.SavePasswords Then
                ' The password box is usable only when passwords are being saved. For the default
                ' connection it keeps its designer state, which is disabled.
                TextBoxPassword.Enabled = True
                TextBoxPassword.Text = ""
            Else
                TextBoxPassword.Enabled = False
                TextBoxPassword.Text = ""
            End If
        End If

        SetDialogFromProperties()
    End Sub
    ''' <summary>
    ''' The edited properties, to be read after ShowDialog returns OK.
    ''' </summary>
    Public ReadOnly Property Properties() As RDPProp.RDPConnectionProperties
        Get
            Return _properties
        End Get
    End Property

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        'remove whitespace from the computer and display name fields
        'these are *essential* to the connection
        TextBoxComputer.Text = TextBoxComputer.Text.Trim
        ' Trimming happens before the properties are copied, so the stored names carry no outer
        ' whitespace and the blank check sees an empty string.
        TextBoxDisplayName.Text = TextBoxDisplayName.Text.Trim

        'put the controls into the modified connection properties
        SetPropertiesFromDialog()

        'update the "favorite" or the "default connection" depending 
        If _isDefault Then
            'save the new properties as the default connection
            SavePropertiesToDefaultUserSettings()
        Else
            'if a non default connection was edited, then make a check for blank server name or name fields and do not save if they are
            If TextBoxComputer.Text = "" Or TextBoxDisplayName.Text = "" Then
                ' The properties have already been updated from the controls. Leaving without
                ' setting DialogResult keeps the dialog open for correction.
                MsgBox("The server name and display name fields cannot be left blank or contain only whitespace.", MsgBoxStyle.Exclamation, "Cannot save settings")
                Exit Sub    'cancel out of saving the new settings
            End If

            'no need to save the properties as updating a favorite gets done outside the dialog box (the dialog box instantiator dictates the favorite's properties to be updated)
        End If

        ' The caller reads Properties after OK and updates the favorite itself. Only the default
        ' connection is saved by this form.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub SetPropertiesFromDialog()
        'store properties from the controls into the connectionProperties
        _properties.RDPPort = NumericUpDownPort.Value
        _properties.connectToConsole = CheckBoxConnectConsole.Checked
        _properties.serverName = TextBoxComputer.Text
        _properties.favoriteName = TextBoxDisplayName.Text
        _properties.userName = TextBoxUsername.Text

        'password
        If My.Settings.SavePasswords Then _properties.password = TextBoxPassword.Text

        _properties.domainName = TextBoxDomain.Text

        'display
        If RadioButtonCustomSize.Checked Then
            _properties.desktopWidth = NumericUpDownWidth.Value
            _properties.desktopHeight = NumericUpDownHeight.Value
        Else
            ' A size of 0 by 0 means fit to window.
            _properties.desktopWidth = 0
            _properties.desktopHeight = 0
        End If

        If RadioButton8Bit.Checked Then
            _properties.bitDepth = RDPProp.Enums.RDPColorDepth.ColorDepth8bit
        ElseIf RadioButton15Bit.Checked Then
            _properties.bitDepth = RDPProp.Enums.RDPColorDepth.ColorDepth15bit
        ElseIf RadioButton16Bit.Checked Then
            _properties.bitDepth = RDPProp.Enums.RDPColorDepth.ColorDepth16bit
        Else
            ' 24 bit is also the fallback when none of the other depth buttons is checked.
            _properties.bitDepth = RDPProp.Enums.RDPColorDepth.ColorDepth24bit
        End If

        _properties.hideStatusBar = CheckBoxHideStatusBar.Checked

        'Local Resources
        'sound
        If RadioButtonSoundBring.Checked Then
            _properties.audioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.PlayOnClient
        ElseIf RadioButtonSoundLeave.Checked Then
            _properties.audioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.PlayOnServer
        Else
            _properties.audioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.DoNotPlay
        End If

        'key combination
        If RadioButtonWindowsKeySend.Checked Then
            _properties.keyboardHookMode = RDPProp.Enums.RDPKeyboardHookMode.KeysToRemoteCompputer
        Else
            _properties.keyboardHookMode = RDPProp.Enums.RDPKeyboardHookMode.KeysOnLocalComputer
        End If

        'local devices
        _properties.resourceDrives = CheckBoxDiskDrives.Checked
        _properties.resourcePrinters = CheckBoxPrinters.Checked
        _properties.resourceSerialPorts = CheckBoxSerialPorts.Checked
        _properties.resourceSmartCards = CheckBoxSmartCards.Checked

        'Experience
        'performance
        _properties.displayDesktopBackground = CheckBoxDesktopBackground.Checked
        _properties.displayContentsWhileDragging = CheckBoxShowContents.Checked
        _properties.displayMenuWindowAnimations = CheckBoxMenuWindowAnimations.Checked
        _properties.displayThemes = CheckBoxThemes.Checked
        _properties.displayCursorShadows = CheckBoxCursorShadows.Checked
        _properties.displayCursorBlinking = CheckBoxCursorBlinking.Checked
        _properties.cacheBitmaps = CheckBoxCacheBitmaps.Checked

        'security
        If RadioButtonSecurityTLSAttempt.Checked Then
            _properties.authenticationLevel = RDPProp.Enums.RDPAuthLevel.AttemptTLS
        ElseIf RadioButtonSecurityTLSRequried.Checked Then
            _properties.authenticationLevel = RDPProp.Enums.RDPAuthLevel.RequireTLS
        Else
            _properties.authenticationLevel = RDPProp.Enums.RDPAuthLevel.RDPSecurity
        End If
    End Sub
    ''' <summary>
    ''' NumericUpDown.Value throws ArgumentOutOfRangeException outside its range: port 0 to 65535,
    ''' width 200 to 1600, height 200 to 1200. A stored width or height outside its range is
    ''' shown at the nearest limit.
    ''' </summary>
    Private Sub SetDialogFromProperties()
        NumericUpDownPort.Value = _properties.RDPPort
        CheckBoxConnectConsole.Checked = _properties.connectToConsole
        TextBoxComputer.Text = _properties.serverName
        TextBoxUsername.Text = _properties.userName
        'password
        If My.Settings.SavePasswords Then TextBoxPassword.Text = _properties.password

        TextBoxDomain.Text = _properties.domainName
        ' The display name must be set after the computer name: if the boxes are still tied from
        ' earlier typing, setting the computer name also copies it into the display name, and this
        ' line then restores the stored one.
        TextBoxDisplayName.Text = _properties.favoriteName

        'set the display size options
        If _properties.desktopHeight = 0 Or _properties.desktopWidth = 0 Then
            'fit to window
            RadioButtonCustomSize.Checked = False
            RadioButtonFitToWindow.Checked = True

            'reset custom numeric values to defaults
            NumericUpDownWidth.Value = 1024
            ' Either dimension being 0 means fit to window. For example, 1280 by 0 shows fit to
            ' window, with the boxes reset to 1024 by 768.
            NumericUpDownHeight.Value = 768
        Else
            'custom size
            RadioButtonCustomSize.Checked = True
            RadioButtonFitToWindow.Checked = False

            'set custom values
            NumericUpDownWidth.Value = Math.Max(NumericUpDownWidth.Minimum, Math.Min(NumericUpDownWidth.Maximum, CDec(_properties.desktopWidth)))
            NumericUpDownHeight.Value = Math.Max(NumericUpDownHeight.Minimum, Math.Min(NumericUpDownHeight.Maximum, CDec(_properties.desktopHeight)))
        End If

        'set which radio button is selected for the bit depth
        If _properties.bitDepth = RDPProp.Enums.RDPColorDepth.ColorDepth8bit Then
            RadioButton8Bit.Checked = True
            RadioButton15Bit.Checked = False
            RadioButton16Bit.Checked = False
            RadioButton24Bit.Checked = False
        ElseIf _properties.bitDepth = RDPProp.Enums.RDPColorDepth.ColorDepth15bit Then
            RadioButton8Bit.Checked = False
            RadioButton15Bit.Checked = True
            RadioButton16Bit.Checked = False
            RadioButton24Bit.Checked = False
        ElseIf _properties.bitDepth = RDPProp.Enums.RDPColorDepth.ColorDepth16bit Then
            RadioButton8Bit.Checked = False
            RadioButton15Bit.Checked = False
            RadioButton16Bit.Checked = True
            RadioButton24Bit.Checked = False
        Else
            RadioButton8Bit.Checked = False
            RadioButton15Bit.Checked = False
            RadioButton16Bit.Checked = False
            RadioButton24Bit.Checked = True
        End If

        'hide status bar
        CheckBoxHideStatusBar.Checked = _properties.hideStatusBar

        'local resources tab

        'sound
        If _properties.audioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.PlayOnServer Then
            RadioButtonSoundDoNotPlay.Checked = False
            RadioButtonSoundBring.Checked = False
            RadioButtonSoundLeave.Checked = True
        ElseIf _properties.audioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.PlayOnClient Then
            RadioButtonSoundDoNotPlay.Checked = False
            RadioButtonSoundBring.Checked = True
            RadioButtonSoundLeave.Checked = False
        Else
            'do not play
            RadioButtonSoundDoNotPlay.Checked = True
            RadioButtonSoundBring.Checked = False
            RadioButtonSoundLeave.Checked = False
        End If

        'key combination
        If _properties.keyboardHookMode = RDPProp.Enums.RDPKeyboardHookMode.KeysToRemoteCompputer Then
            RadioButtonWindowsKeySend.Checked = True
            RadioButtonWindowsKeyLeave.Checked = False
        Else
            RadioButtonWindowsKeySend.Checked = False
            RadioButtonWindowsKeyLeave.Checked = True
        End If

        'local devices
        CheckBoxDiskDrives.Checked = _properties.resourceDrives
        CheckBoxPrinters.Checked = _properties.resourcePrinters
        CheckBoxSerialPorts.Checked = _properties.resourceSerialPorts
        CheckBoxSmartCards.Checked = _properties.resourceSmartCards

        'experience tab
        'performance
        CheckBoxDesktopBackground.Checked = _properties.displayDesktopBackground
        CheckBoxShowContents.Checked = _properties.displayContentsWhileDragging
        CheckBoxMenuWindowAnimations.Checked = _properties.displayMenuWindowAnimations
        CheckBoxThemes.Checked = _properties.displayThemes
        CheckBoxCursorShadows.Checked = _properties.displayCursorShadows
        CheckBoxCursorBlinking.Checked = _properties.displayCursorBlinking
        CheckBoxCacheBitmaps.Checked = _properties.cacheBitmaps

        'security
        If _properties.authenticationLevel = RDPProp.Enums.RDPAuthLevel.RequireTLS Then
            RadioButtonSecurityTLSRequried.Checked = True
            RadioButtonSecurityTLSAttempt.Checked = False
            RadioButtonSecurityRDP.Checked = False
        ElseIf _properties.authenticationLevel = RDPProp.Enums.RDPAuthLevel.RDPSecurity Then
            RadioButtonSecurityTLSRequried.Checked = False
            RadioButtonSecurityTLSAttempt.Checked = False
            RadioButtonSecurityRDP.Checked = True
        Else
            'attempt TLS
            RadioButtonSecurityTLSRequried.Checked = False
            RadioButtonSecurityTLSAttempt.Checked = True
            RadioButtonSecurityRDP.Checked = False
        End If

        ' Setting Checked to the value it already has raises no CheckedChanged, so the handler is
        ' called directly to keep the width and height boxes enabled only for a custom size.
        RadioButtonFitToWindow_CheckedChanged(Me, New System.EventArgs)
    End Sub
    Private Sub SavePropertiesToDefaultUserSettings()
        ' The default is saved at once, and each new dialog reads it in its constructor.
        My.Settings.DefaultConnection = _properties
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Only typed keys are filtered here. Text set from properties or an import is not checked.
    ''' </summary>
    Private Sub ComboBoxComputerAndTextBoxDomain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxDomain.KeyPress
        'prevent spaces and slashes from being typed into the domain textbox
        If e.KeyChar = " " Or e.KeyChar = "\" Or e.KeyChar = "/" Then e.Handled = True
    End Sub

    ''' <summary>
    ''' KeyPress fires before the keystroke reaches the box, so this compares the display name with
    ''' the computer name as it was before the key. The boxes count as tied when the display name is
    ''' empty or still matches.
    ''' </summary>
    Private Sub TextBoxComputer_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxComputer.KeyPress
        'connects together the display and computer name boxes
        If TextBoxDisplayName.Text = "" Or TextBoxDisplayName.Text = TextBoxComputer.Text Then
            _nameBoxesTied = True
        Else
            _nameBoxesTied = False
        End If
    End Sub

    ''' <summary>
    ''' This also fires when the text is set in code, such as the trim on save or loading
    ''' properties, and copies it whenever the boxes are tied.
    ''' </summary>
    Private Sub TextBoxComputer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxComputer.TextChanged
        'if the two name boxes are tied, update both
        If _nameBoxesTied Then
            TextBoxDisplayName.Text = TextBoxComputer.Text
        End If
    End Sub

    ''' <summary>
    ''' Focus only takes effect once the form is visible, so it is set from a timer after the form
    ''' has loaded.
    ''' </summary>
    Private Sub RDPProperties_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set focus to the computer name textbox
        TimerFocus.Start()
    End Sub

    ''' <summary>
    ''' The timer is stopped first so focus is set only once, about 50 ms after loading.
    ''' </summary>
    Private Sub TimerFocus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerFocus.Tick
        'stop the timer
        TimerFocus.Stop()

        'set the focus
        TextBoxComputer.Focus()
    End Sub

    ''' <summary>
    ''' The controls are copied into the properties first, so the import starts from the current
    ''' edits rather than the values the dialog opened with.
    ''' </summary>
    Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        'first we set the controls into the variable so that imports can modify or add to the current properties
        SetPropertiesFromDialog()

        'launch the import dialog
        Dim infoImportForm As New RDPImport.ImportRDPFile(_properties)
        If infoImportForm.ShowDialog = Windows.Forms.DialogResult.OK Then
            'update our local properties with the modified properties
            _properties = infoImportForm.ConnectionProperties

            'if the default connection is being edited, we must clear the computer name from the import
            If _isDefault = True Then
                ' An import may carry a server and display name, and the default connection must
                ' have neither.
                _properties.serverName = ""
                _properties.favoriteName = ""
            End If

            'now we set the dialog according to the new properties
            SetDialogFromProperties()
        End If
    End Sub

    Private Sub RadioButtonFitToWindow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonFitToWindow.CheckedChanged
        'enable or disable the custom fields
        If RadioButtonFitToWindow.Checked Then
            NumericUpDownHeight.Enabled = False
            NumericUpDownWidth.Enabled = False
        Else
            NumericUpDownHeight.Enabled = True
            NumericUpDownWidth.Enabled = True
        End If
    End Sub
End Class
