Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's settings store writes a setting that still has its default as an empty value, so
        ''' the next start would read "" instead of the default (such as the statistics API address).
        ''' Giving each such setting its value before the save keeps the default.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each значение As System.Configuration.SettingsPropertyValue In PropertyValues
                If значение.UsingDefaultValue Then значение.PropertyValue = значение.PropertyValue
            Next
        End Sub

    End Class

End Namespace
