' Runs the options dialog. On load it fills the first-keystroke combo, mirrors settings into the
' radio buttons and the password checkbox, and binds controls to settings; only after that do
' change events enable Apply. OK and Apply persist values through SaveSettings, which also raises
' the application's keyboard and mouse hook flags when those settings changed. Cancel reloads the
' last saved values. Key names are shown to the user through the parallel _xlateKeys and
' _xlateStrings arrays via KeyToString and StringToKey, and checkbox handlers call
' UpdateEnabledItems to enable or grey out dependent controls.
Partial Public Class Options
    Inherits System.Windows.Forms.Form

    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'disable apply button
        ButtonApply.Enabled = False
        ' Filling controls below raises the change events handled by AnyDataChanged; this flag
        ' keeps those programmatic changes from enabling Apply until loading finishes.
        _disableApply = True

        'save default setting
        My.Settings.Save()

        ' add this to populate key shortcuts first time around
        Dim key As Keys
        For Each key In My.Settings.SysKey_FirstKeyList
            ' Each key is listed by its friendly name when the translation table has one,
            ' otherwise by its enum name, so the selection lookup below must build the same text.
            ComboBoxSysKeyFirstKeyStroke.Items.Add(IIf(KeyToString(key.ToString) IsNot Nothing, KeyToString(key.ToString), key.ToString))
        Next

        ' select the current FirstKeyStroke
        Try
            ' The current key's display text is built the same way as the list entries so IndexOf
            ' can find it.
            ComboBoxSysKeyFirstKeyStroke.SelectedIndex = ComboBoxSysKeyFirstKeyStroke.Items.IndexOf(IIf(KeyToString(My.Settings.SysKey_FirstKey.ToString) IsNot Nothing, KeyToString(My.Settings.SysKey_FirstKey.ToString), My.Settings.SysKey_FirstKey.ToString))
        Catch ex As Exception
            ' If selecting the stored key throws, the first list entry is selected instead.
            ComboBoxSysKeyFirstKeyStroke.SelectedIndex = 0
        End Try

        ' tab placement determines which corner to place the new tab button
        RadioButtonLeft.Checked = Not My.Settings.NewTabsOnRight
        ' Each setting drives a pair of radio buttons, so exactly one button in each pair starts
        ' checked.
        RadioButtonRight.Checked = My.Settings.NewTabsOnRight
        RadioButtonNewTabTab.Checked = Not My.Settings.UseLeftNewTabButton
        RadioButtonLeftCornerButton.Checked = My.Settings.UseLeftNewTabButton

        'RemoteDesktopPolicyCheck the password saving option
        If NorveTec.RemoteDesktopPolicyCheck.DisablePasswordSaving Then
            ' When policy forbids saved passwords, the stored setting is forced off and persisted,
            ' whatever it was before.
            CheckBoxSavePasswords.Checked = False
            DisablePasswordSaving()
            'save because state changed
            My.Settings.Save()
        Else
            ' Without the policy restriction the checkbox reflects the stored setting and stays
            ' editable.
            CheckBoxSavePasswords.Checked = My.Settings.SavePasswords
            CheckBoxSavePasswords.Enabled = True
        End If

        ' show hook warning
        LabelHookWarning.Visible = Not CheckBoxEnableLowLevelKeyboardHook.Checked

        'databind all controls with settings
        Call RefreshDataBindings(Me)

        'set radiobuttons
        SetRadioButtonFavoritesState()

        'update enabled settings
        UpdateEnabledItems()

        ' Traverse through every tab and change selected. A bit ugly but
        ' helps to define the proper size of the form. Otherwise only the first
        ' selected tabpages size is used for the whole form on initial startup
        For Each tabpage As TabPage In TabControlSettings.TabPages
            ' Selecting each page in turn lets every page lay out before the form is shown.
            TabControlSettings.SelectedTab = tabpage
        Next
        ' Set selected tab to first again.
        TabControlSettings.SelectedTab = TabControlSettings.TabPages.Item(0)

        ' From here on, user edits to the listed controls enable Apply.
        _disableApply = False

        'show interface
        Opacity = 1
    End Sub

    ''' <summary>
    ''' Locks the checkbox, relabels it and clears the setting in memory only; the caller saves it.
    ''' </summary>
    Private Sub DisablePasswordSaving()
        CheckBoxSavePasswords.Enabled = False
        CheckBoxSavePasswords.Checked = False
        CheckBoxSavePasswords.Text = "Allow passwords to be saved (disabled by group policy)"
        My.Settings.SavePasswords = False
    End Sub

    ''' <summary>
    ''' Shared handler for the edit events of most controls; it only enables Apply and writes no
    ''' settings.
    ''' </summary>
    Private Sub AnyDataChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxInlineAutoComplete.CheckedChanged, TextBoxStartupFolder.TextChanged, CheckBoxHideMenuBar.CheckedChanged, CheckBoxAutoUpdateNotify.CheckedChanged, RadioButtonRight.CheckedChanged, RadioButtonLeft.CheckedChanged, TextBoxDisconnected.TextChanged, TextBoxConnecting.TextChanged, TextBoxConnected.TextChanged, TextBoxNewConnection.TextChanged, NumericUpDownLimitTitleLength.ValueChanged, CheckBoxLimitTitleLength.CheckedChanged, CheckBoxFavoritesAutoConnect.CheckedChanged, CheckBoxWarningClosingTab.CheckedChanged, CheckBoxWarningClosingApp.CheckedChanged, ComboBoxSysKeyFirstKeyStroke.SelectionChangeCommitted, CheckBoxShowNotificationSysKey.CheckedChanged, CheckBoxUseSysKeyShortcuts.CheckedChanged, CheckBoxRemoveFromMRUOnFailure.CheckedChanged, CheckBoxFavoriteOnStartup.CheckedChanged, NumericUpDownDetachedHeight.ValueChanged, NumericUpDownDetachedWidth.ValueChanged, NumericUpDownRedialPause.ValueChanged, NumericUpDownMRUServers.ValueChanged, NumericUpDownThumbnailHeight.ValueChanged, NumericUpDownThumbnailWidth.ValueChanged, CheckBoxDisableSplashScreen.CheckedChanged, NumericUpDownRedialTimes.ValueChanged, TextBoxStartupFavorite.TextChanged, CheckBoxShowInTaskBar.CheckedChanged, CheckBoxShowIconInTaskTray.CheckedChanged, NumericUpDownReconnectionAttemptSeconds.ValueChanged, NumericUpDownReconnectionAttempts.ValueChanged, CheckBoxAppStartAutomaticallyConnect.CheckedChanged, CheckBoxPromptBeforeClosingAllTabsExceptActiveTabInPane.CheckedChanged, CheckBoxPromptBeforeClosingAllTabsInATabPane.CheckedChanged, CheckBoxPromptBeforeClosingAllTabsAndTabPanes.CheckedChanged, CheckBoxTemporarilyUnhideMenuBar.CheckedChanged, CheckBoxTabSelectorAutoSelect.CheckedChanged, CheckBoxKeyboardFocus.CheckedChanged, CheckBoxStealFocus.CheckedChanged, CheckBoxMiddleClickClose.CheckedChanged, CheckBoxShowConsoleOnOutput.CheckedChanged, CheckBoxAutomaticallyCloseTabOnDisconnect.CheckedChanged, CheckBoxTSGSupport.CheckedChanged, RadioButtonOpenNeverConnected.CheckedChanged, RadioButtonOpenNotConnected.CheckedChanged, RadioButtonAlwaysOpenCurrentTab.CheckedChanged, RadioButtonAlwaysOpenNewTab.CheckedChanged, RadioButtonNewTabTab.CheckedChanged, RadioButtonLeftCornerButton.CheckedChanged, CheckBoxEnableLowLevelMouseHook.CheckedChanged, CheckBoxEnableLowLevelKeyboardHook.CheckedChanged, CheckBoxCacheConnectionProperties.CheckedChanged
        ' Ignored while the load routine is still setting control values.
        If Not _disableApply Then ButtonApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Reload drops every in-memory settings change made since the last save, including the
    ''' first-key value written by the combo handler.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        'reset to last saved
        My.Settings.Reload()

        'close window
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK saves the same way as Apply but then closes the dialog.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' save data and close window
        Call SaveSettings()

        'close window
        Me.Close()
    End Sub

    ''' <summary>
    ''' Apply saves without closing, so Apply is disabled again until the next edit.
    ''' </summary>
    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApply.Click
        ' save data
        Call SaveSettings()

        'disable apply button
        ButtonApply.Enabled = False
    End Sub

    ''' <summary>
    ''' Writes settings to storage, then compares the hook settings with the stored _old states; a
    ''' change sets the matching application flag, and the flag is never cleared here.
    ''' </summary>
    Private Sub SaveSettings()

        'save settings
        My.Settings.Save()

        ' check to see if we need to enable/disable our hook
        If My.Settings.EnableKeyboardHook <> _oldKeyboardHookState Then
            ' For example, a keyboard hook that was off and is now enabled sets this flag; an
            ' unchanged setting leaves the flag as it was.
            My.Application.KeyboardHookChanged = True
        End If

        If My.Settings.EnableMouseHook <> _oldMouseHookState Then
            My.Application.MouseHookChanged = True
        End If

    End Sub

    Private Sub UpdateEnabledItems()
        ' A failing assignment is skipped and the remaining lines still run.
        On Error Resume Next

        ' The startup-favorite controls follow the favorite-on-startup checkbox.
        TextBoxStartupFolder.Enabled = CheckBoxFavoriteOnStartup.Checked
        ' Enabled text boxes get the normal window background, and disabled ones get the grey
        ' control background.
        TextBoxStartupFolder.BackColor = IIf(CheckBoxFavoriteOnStartup.Checked, SystemColors.Window, SystemColors.Control)
        TextBoxStartupFavorite.Enabled = CheckBoxFavoriteOnStartup.Checked
        TextBoxStartupFavorite.BackColor = IIf(CheckBoxFavoriteOnStartup.Checked, SystemColors.Window, SystemColors.Control)

        LabelFolder.Enabled = CheckBoxFavoriteOnStartup.Checked
        LabelFavorite.Enabled = CheckBoxFavoriteOnStartup.Checked
        ButtonSelectFavoriteFolder.Enabled = CheckBoxFavoriteOnStartup.Checked
        ButtonSelectFavorite.Enabled = CheckBoxFavoriteOnStartup.Checked
        ButtonClearFavoriteEntry.Enabled = CheckBoxFavoriteOnStartup.Checked
        LinkLabelHelpFavoriteFolder.Enabled = CheckBoxFavoriteOnStartup.Checked
        CheckBoxAppStartAutomaticallyConnect.Enabled = CheckBoxFavoriteOnStartup.Checked
        LabelHint.Enabled = CheckBoxFavoriteOnStartup.Checked

        ' The system-key options are usable only while system-key shortcuts are on.
        CheckBoxShowNotificationSysKey.Enabled = CheckBoxUseSysKeyShortcuts.Checked
        LabelFirstKeyStroke.Enabled = CheckBoxUseSysKeyShortcuts.Checked
        ComboBoxSysKeyFirstKeyStroke.Enabled = CheckBoxUseSysKeyShortcuts.Checked
        ' The length limit can be edited only when limiting is checked.
        NumericUpDownLimitTitleLength.Enabled = CheckBoxLimitTitleLength.Checked

    End Sub

    Private Sub LinkLabelShowSysKeys_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelShowSysKeys.LinkClicked
        Call ShowCurrentSysKeys()
    End Sub

    ''' <summary>
    ''' Shows the stored shortcut list with each "[KEY]" placeholder replaced by the current first
    ''' key in brackets, using its friendly name when the translation table has one.
    ''' </summary>
    Public Sub ShowCurrentSysKeys()
        ' Display a MsgBox with the current SysKey shortcuts
        ' Make the key the first key in the key combo (instead of [KEY])
        MessageBox.Show(_allSysKeys.Replace("[KEY]", "[" & CStr(IIf(KeyToString(My.Settings.SysKey_FirstKey.ToString) IsNot Nothing, KeyToString(My.Settings.SysKey_FirstKey.ToString), My.Settings.SysKey_FirstKey.ToString)) & "]"), "System Key Shortcuts", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' Writes the chosen key to the settings at once; AnyDataChanged handles the same event and
    ''' enables Apply.
    ''' </summary>
    Private Sub ComboBoxSysKeyFirstKeyStroke_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxSysKeyFirstKeyStroke.SelectionChangeCommitted
        ' Helper FirstKeyStroke selector forces us to use helper function
        ' the combobox shows the friendly name, so convert it back to the key name before parsing
        My.Settings.SysKey_FirstKey = [Enum].Parse(GetType(Keys), IIf(StringToKey(Me.ComboBoxSysKeyFirstKeyStroke.SelectedItem.ToString) IsNot Nothing, StringToKey(Me.ComboBoxSysKeyFirstKeyStroke.SelectedItem.ToString), Me.ComboBoxSysKeyFirstKeyStroke.SelectedItem.ToString))

    End Sub

    ''' <summary>
    ''' The checkboxes below also raise AnyDataChanged; these handlers only refresh which dependent
    ''' controls are enabled.
    ''' </summary>
    Private Sub CheckBoxFavoriteOnStartup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxFavoriteOnStartup.CheckedChanged
        Call UpdateEnabledItems()
    End Sub

    Private Sub CheckBoxUseSysKeyShortcuts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxUseSysKeyShortcuts.CheckedChanged
        Call UpdateEnabledItems()
    End Sub

    Private Sub CheckBoxLimitTitleLength_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxLimitTitleLength.CheckedChanged
        Call UpdateEnabledItems()
    End Sub

    ''' <summary>
    ''' Linear, case-insensitive search of _xlateKeys that returns the entry at the same index in
    ''' _xlateStrings, or Nothing when there is no match. Both arrays must stay aligned.
    ''' </summary>
    Private Function KeyToString(ByVal key As String) As String
        ' return the string value of the key whose char value is Key
        For iIndex As Integer = 0 To _xlateKeys.Length - 1
            ' Both sides are upper-cased, so differences in the letter case of a key name do not
            ' affect matching.
            If key.ToUpper = _xlateKeys(iIndex).ToUpper Then
                Return _xlateStrings(iIndex)
            End If
        Next iIndex
        ' Callers treat Nothing as "no friendly name" and fall back to the enum name.
        Return Nothing
    End Function

    ''' <summary>
    ''' Reverse of KeyToString: it searches _xlateStrings and returns the aligned _xlateKeys entry,
    ''' or Nothing when there is no match.
    ''' </summary>
    Private Function StringToKey(ByVal str As String) As String
        ' return the char value of the key whose string value is str
        For iIndex As Integer = 0 To _xlateStrings.Length - 1
            If str.ToUpper = _xlateStrings(iIndex).ToUpper Then
                Return _xlateKeys(iIndex)
            End If
        Next iIndex
        Return Nothing
    End Function

    ''' <summary>
    ''' Setting each text box raises TextChanged, which enables Apply; nothing is saved until OK or
    ''' Apply.
    ''' </summary>
    Private Sub ButtonResetToDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonResetToDefault.Click
        ' All three connection states use the same "%D" text in this preset.
        TextBoxConnected.Text = "%D"
        TextBoxConnecting.Text = "%D"
        TextBoxDisconnected.Text = "%D"
        TextBoxNewConnection.Text = "New Connection"
    End Sub

    ''' <summary>
    ''' This preset uses different texts for the connecting, disconnected and new-tab states instead
    ''' of one shared text.
    ''' </summary>
    Private Sub ButtonResetToClassic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonResetToClassic.Click
        TextBoxConnected.Text = "%D"
        ' Like the default preset, this only changes the text boxes, and saving waits for OK or
        ' Apply.
        TextBoxConnecting.Text = "* Connecting..."
        TextBoxDisconnected.Text = "(%D)"
        TextBoxNewConnection.Text = "(New Tab)"
    End Sub

End Class
