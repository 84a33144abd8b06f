' Event handlers for an options dialog that read and write My.Settings, either directly or through
' data bindings. ButtonApply.Enabled acts as the "unapplied changes" signal: the password toggle
' turns it on, and export and import refuse to run while it is on. The _disableApply flag is
' raised around programmatic changes so that re-raised CheckedChanged events are ignored. Three
' boolean favorites settings are kept in step with four radio buttons in both directions: from
' settings to buttons by SetRadioButtonFavoritesState, and from buttons to settings by the shared
' CheckedChanged handler. After an import, bindings are refreshed before the key combo box and the
' radio buttons are set again.
Partial Public Class Options
	Inherits System.Windows.Forms.Form

    Private Sub CheckBoxSavePasswords_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSavePasswords.CheckedChanged
        ' Resetting Checked below re-raises this event; the flag makes that nested call return at
        ' once, so the user is not asked twice and the setting is not flipped back.
        If _disableApply Then Return
        _disableApply = True
        ' When policy forbids password saving, neither branch runs; the user gets an error and the
        ' control is handed to DisablePasswordSaving instead.
        If Not NorveTec.RemoteDesktopPolicyCheck.DisablePasswordSaving Then
            If CheckBoxSavePasswords.Checked Then
                ' Only an explicit Yes commits; both No and Cancel fall to the Else branch, which
                ' unchecks the box again.
                If MessageBox.Show("Although passwords are encrypted in the configuration file, it is still possible for malicious software or users running under your user account or other elevated accounts to obtain your passwords through clever (or even not-so-clever) hacking techniques.  This option is approximately as safe as storing passwords in Internet Explorer or Outlook.  Enable this feature with caution.  For additional security, it is recommended that you enable Microsoft's Encrypting Filesystem (EFS) on the ""NorveTec"" folder in your ""Application Data"" folder.  Are you sure you want to continue enabling password saving?", "Warning!  Are you sure?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                    My.Settings.SavePasswords = True
                    Me.ButtonApply.Enabled = True
                Else
                    CheckBoxSavePasswords.Checked = False
                End If
            Else
                ' Unchecking asks for confirmation because turning the option off clears stored
                ' passwords; declining re-checks the box and leaves SavePasswords unchanged.
                If MessageBox.Show("Warning!  This will remove all passwords from the RD Tabs configuration file.  Please note that this will only clear passwords for the current version of RD Tabs.  You will need to use the RD Tabs Profile Clean-up Utility (located under the Tools menu) or manually delete all ""user.config"" files from older or beta versions of RD Tabs to remove all passwords (located in the ""NorveTec"" folder in your profile's ""Application Data"" or ""AppData"" folder).  Are you sure you want to proceed?", "Warning!  Are you sure?", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                    My.Settings.SavePasswords = False
                    Me.ButtonApply.Enabled = True
                Else
                    CheckBoxSavePasswords.Checked = True
                End If
            End If
        Else
            MessageBox.Show("Policy has been set by the administrator which prevents changing the ""Save Passwords"" setting.", "Cannot change setting", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DisablePasswordSaving()
        End If
        ' Cleared only after every programmatic Checked change above has already fired its nested
        ' event.
        _disableApply = False
    End Sub


    Private Sub ButtonSelectFavoriteFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectFavoriteFolder.Click
        Dim frm As New ManageFavorites_Move
        frm.Text = "Select Default Folder"
        If frm.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return
        ' The tests below treat the encoded path as backslash-separated, with a leading ROOT
        ' segment. The comparison is case-insensitive, since both sides are upper-cased.
        Dim result As String = RDPProp.RDPConnectionProperties.EncodePathArray(frm.GetPathArray)
        ' The root folder alone is stored as an empty string.
        If result.ToUpper = "ROOT" Then
            result = ""
        ElseIf Strings.Left(result, 5).ToUpper = "ROOT\" Then
            ' Mid is 1-based and starts at the backslash, so it is kept: "ROOT\Servers\Lab"
            ' becomes "\Servers\Lab".
            result = Mid(result, 5)
        End If
        TextBoxStartupFolder.Text = result
    End Sub

    Private Sub LinkLabelHelpFavoriteFolder_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelHelpFavoriteFolder.LinkClicked
        MessageBox.Show("This option allows you to open default connections when RD Tabs starts.  If you leave ""Favorites"" blank, all immediate children of the selected Favorite Folder will be opened when RD Tabs starts.  If you select a specific favorite, only that single favorite will open when RD Tabs starts.", "Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ButtonClearFavoriteEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearFavoriteEntry.Click
        TextBoxStartupFavorite.Text = ""
    End Sub

    Private Sub ButtonSelectFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSelectFavorite.Click
        ' The favorite picker is scoped to whatever folder text is currently in the box, so the
        ' folder should be chosen before the favorite.
        Dim frm As New SelectFavoritesFromFolder(TextBoxStartupFolder.Text)
        If frm.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return
        TextBoxStartupFavorite.Text = frm.SelectedFavorite
    End Sub

    Private Sub ButtonExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExport.Click
        ' An enabled Apply button is the only check for pending edits here; exporting now would
        ' write the stored settings rather than what the form shows.
        If ButtonApply.Enabled Then
            MessageBox.Show("You have made changes to the settings and have not yet applied them.  You must apply or discard all outstanding changes before exporting settings to a file.", "Cannot export", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            SettingsExport.ExportDialog()
        End If
    End Sub

    Private Sub ButtonImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonImport.Click
        If ButtonApply.Enabled Then
            MessageBox.Show("You have made changes to the settings and have not yet applied them.  You must apply or discard all outstanding changes before importing settings from a file.", "Cannot import", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            SettingsImport.ImportDialog()
            ' Bindings re-read the imported values into the controls, which raises change events;
            ' the flag stops those events from being handled as user edits.
            _disableApply = True
            RefreshDataBindings(Me)
            _disableApply = False
            Try
                ' IIf evaluates both branches, so KeyToString runs twice. If it returns Nothing,
                ' the raw key name is looked up instead. A name not in the list gives IndexOf -1,
                ' which leaves the combo box with no selection. Only an exception falls back to
                ' the first item.
                ComboBoxSysKeyFirstKeyStroke.SelectedIndex = ComboBoxSysKeyFirstKeyStroke.Items.IndexOf(IIf(Not KeyToString(My.Settings.SysKey_FirstKey.ToString) Is Nothing, KeyToString(My.Settings.SysKey_FirstKey.ToString), CType(My.Settings.SysKey_FirstKey.ToString, String)))
            Catch ex As Exception
                ComboBoxSysKeyFirstKeyStroke.SelectedIndex = 0
            End Try
            ' Imported favorites flags may be in any combination, so the radio buttons and flags
            ' are normalized again.
            Me.SetRadioButtonFavoritesState()
        End If
    End Sub

	''' <summary>
	''' Walks the control tree depth-first from p. Each binding's ReadValue pushes its data-source
	''' value into the bound control property, so the controls show the current My.Settings values
	''' without the form being rebuilt.
	''' </summary>
	Private Sub RefreshDataBindings(ByVal p As Control)
		For Each cntrl As Binding In p.DataBindings
			cntrl.ReadValue()
		Next cntrl
		For Each cntrl As Control In p.Controls
			RefreshDataBindings(cntrl)
		Next cntrl
	End Sub

    ''' <summary>
    ''' One radio button unchecking and another checking both raise this event, so it usually runs
    ''' twice per click. Each run writes all three flags from whichever button is currently checked,
    ''' so the order of the two runs does not matter.
    ''' </summary>
    Private Sub RadioButtonFavoritesANY_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        RadioButtonAlwaysOpenCurrentTab.CheckedChanged, _
        RadioButtonAlwaysOpenNewTab.CheckedChanged, _
        RadioButtonOpenNeverConnected.CheckedChanged, _
        RadioButtonOpenNotConnected.CheckedChanged
        ' Mapping: current tab gives False/False/False; new tab gives True/False/False;
        ' never-connected exception gives True/True/False; not-connected exception gives
        ' True/False/True. If no button is checked, the settings are left untouched.
        If RadioButtonAlwaysOpenCurrentTab.Checked Then
            My.Settings.Favorites_OpenInNewTab = False
            My.Settings.Favorites_OpenInNewTabException_ActiveTabNeverConnected = False
            My.Settings.Favorites_OpenInNewTabException_ActiveTabNotConnected = False
        ElseIf RadioButtonAlwaysOpenNewTab.Checked Then
            My.Settings.Favorites_OpenInNewTab = True
            My.Settings.Favorites_OpenInNewTabException_ActiveTabNeverConnected = False
            My.Settings.Favorites_OpenInNewTabException_ActiveTabNotConnected = False
        ElseIf RadioButtonOpenNeverConnected.Checked Then
            My.Settings.Favorites_OpenInNewTab = True
            My.Settings.Favorites_OpenInNewTabException_ActiveTabNeverConnected = True
            My.Settings.Favorites_OpenInNewTabException_ActiveTabNotConnected = False
        ElseIf RadioButtonOpenNotConnected.Checked Then
            My.Settings.Favorites_OpenInNewTab = True
            My.Settings.Favorites_OpenInNewTabException_ActiveTabNeverConnected = False
            My.Settings.Favorites_OpenInNewTabException_ActiveTabNotConnected = True
        End If
    End Sub

    ''' <summary>
    ''' This is the reverse of the mapping in the handler above. Each Checked assignment can raise
    ''' that handler, which rewrites the flags to match the button finally left checked.
    ''' </summary>
    Private Sub SetRadioButtonFavoritesState()
        If My.Settings.Favorites_OpenInNewTab Then
            ' When both exception flags are set, the never-connected case wins, and the
            ' not-connected flag is cleared so that one button describes the settings.
            If My.Settings.Favorites_OpenInNewTabException_ActiveTabNeverConnected Then
                RadioButtonAlwaysOpenCurrentTab.Checked = False
                RadioButtonAlwaysOpenNewTab.Checked = False
                RadioButtonOpenNeverConnected.Checked = True
                RadioButtonOpenNotConnected.Checked = False
                My.Settings.Favorites_OpenInNewTabException_ActiveTabNotConnected = False
            ElseIf My.Settings.Favorites_OpenInNewTabException_ActiveTabNotConnected Then
                RadioButtonAlwaysOpenCurrentTab.Checked = False
                RadioButtonAlwaysOpenNewTab.Checked = False
                RadioButtonOpenNeverConnected.Checked = False
                RadioButtonOpenNotConnected.Checked = True
            Else
                RadioButtonAlwaysOpenCurrentTab.Checked = False
                RadioButtonAlwaysOpenNewTab.Checked = True
                RadioButtonOpenNeverConnected.Checked = False
                RadioButtonOpenNotConnected.Checked = False
                My.Settings.Favorites_OpenInNewTabException_ActiveTabNeverConnected = False
            End If
        Else
            ' With new tabs off, neither exception flag can apply, so both are cleared.
            RadioButtonAlwaysOpenCurrentTab.Checked = True
            RadioButtonAlwaysOpenNewTab.Checked = False
            RadioButtonOpenNeverConnected.Checked = False
            RadioButtonOpenNotConnected.Checked = False
            My.Settings.Favorites_OpenInNewTabException_ActiveTabNotConnected = False
            My.Settings.Favorites_OpenInNewTabException_ActiveTabNeverConnected = False
        End If
    End Sub

    Private Sub LinkLabelKeyboardHookInfo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelKeyboardHookInfo.LinkClicked
        MessageBox.Show("Low-level input hooking is a way for an application to examine all input from the mouse and keyboard before it is dispatched to applications.  Generally, multiple applications examining the low-level input causes no problems, but occasionally there are conflicts." & vbNewLine & vbNewLine & _
                        "If you are noticing strange behavior when typing on your computer, you can disable the keyboard hook to see if it is the culprit.  The low-level keyboard hook is REQUIRED for the System Key Shortcut feature.  Changing this setting requires a restart of RD Tabs.", "Low-level input hook", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	Private Sub LinkLabelMouseHookInfo_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelMouseHookInfo.LinkClicked
		MessageBox.Show("Application input hooking is a way for an application to examine all input directed to any form hosted by the application for mouse and keyboard events before they are dispatched to the target control.  Generally, examining the input causes no problems, but occasionally there are conflicts." & vbNewLine & vbNewLine & _
						"If you are noticing strange behavior when using your mouse, you can disable the mouse hook to see if it is the culprit.  The application mouse hook is REQUIRED if you want to be able to scroll the tab title bar using your mouse wheel.  Changing this setting requires a restart of RD Tabs.", "Application input hook", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	Private Sub LinkLabelCacheConnectionProperties_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelCacheConnectionProperties.LinkClicked
		MessageBox.Show("By default, RD Tabs runs the Remote Desktop Protocol in ""Public Mode"" which prevents Windows from caching various parameters, such as username and domain name.  This is done as a security measure to prevent unintended information disclosure.  When ""Public Mode"" is turned off, if you connect to a server you have previously connected to, the username and domain name will be ""remembered"" and a third party could use that to aid in an attack.  However, ""Public Mode"" also changes the behavior of the warning boxes that RDP displays.  For example, running in public mode does not let you specify that you do not want to receive a certificate warning from an untrusted root authority.  If you wish to disable ""Public Mode"" and enable all these RDP features, check this box.", "Cache connection properties", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

	Private Sub CheckBoxEnableLowLevelKeyboardHook_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEnableLowLevelKeyboardHook.CheckedChanged
		' The warning is shown exactly while the hook is off. This also runs when Checked is set
		' in code, including the revert in the Click handler.
		LabelHookWarning.Visible = CheckBoxEnableLowLevelKeyboardHook.Checked = False
	End Sub

	Private Sub CheckBoxEnableLowLevelKeyboardHook_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEnableLowLevelKeyboardHook.Click
		' The check box has already toggled when Click fires, so False means the user has just
		' unchecked it. AndAlso means the question is asked only in that case, and answering No
		' turns the hook back on.
		If CheckBoxEnableLowLevelKeyboardHook.Checked = False AndAlso MessageBox.Show("Disabling the low-level keyboard input hook will prevent the System Key Shortcut feature from working. Are you sure you want to continue?", "Are you sure", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
			CheckBoxEnableLowLevelKeyboardHook.Checked = True
		End If
	End Sub

	Private Sub CheckBoxEnableLowLevelMouseHook_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxEnableLowLevelMouseHook.Click
		' Same confirm-and-revert pattern as the keyboard hook box, but no warning label follows
		' this one.
		If CheckBoxEnableLowLevelMouseHook.Checked = False AndAlso MessageBox.Show("Disabling the application mouse input hook will prevent RD Tabs from being able to scroll through the tab title list using the scroll wheel. Are you sure you want to continue?", "Are you sure", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
			CheckBoxEnableLowLevelMouseHook.Checked = True
		End If
	End Sub

End Class
