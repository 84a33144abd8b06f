Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's KeysConverter cannot write a Keys setting whose value was never read, so the one Keys setting is
        ''' read before each save.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            Dim firstKey As Keys = Me.SysKey_FirstKey
        End Sub

    End Class

End Namespace
