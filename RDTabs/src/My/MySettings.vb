Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono serializes only the values that were set: a value still at its default has no serialized form (which
        ''' the settings export reads) and a Keys value never read cannot be written at all. Each value is set again
        ''' before a save so that every one is written.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In Me.PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
        End Sub

    End Class

End Namespace
