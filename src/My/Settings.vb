Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's settings store writes a setting that still has its default as an empty value, so
        ''' the next start would read "" instead of the default (such as the statistics API address).
        ''' Giving each such setting its value before the save keeps the default. PropertyValues
        ''' holds only the settings read so far, so each setting is read first.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each свойство As System.Configuration.SettingsProperty In Properties
                Dim значение As Object = Me(свойство.Name)
            Next
            For Each значение As System.Configuration.SettingsPropertyValue In PropertyValues
                If значение.UsingDefaultValue Then значение.PropertyValue = значение.PropertyValue
            Next
        End Sub

        ''' <summary>
        ''' Mono's settings store drops the values that the program's configuration file gives in its
        ''' userSettings section (App.config): a setting that user.config does not hold comes back
        ''' with its default. Such a setting takes the configuration file's value.
        ''' </summary>
        Private Sub MySettings_SettingsLoaded(sender As Object, e As System.Configuration.SettingsLoadedEventArgs) Handles Me.SettingsLoaded
            Dim раздел = TryCast(System.Configuration.ConfigurationManager.GetSection("userSettings/My.MySettings"), System.Configuration.ClientSettingsSection)
            If раздел Is Nothing Then Exit Sub
            For Each элемент As System.Configuration.SettingElement In раздел.Settings
                Dim значение As System.Configuration.SettingsPropertyValue = PropertyValues(элемент.Name)
                If значение IsNot Nothing AndAlso CStr(значение.SerializedValue) = CStr(значение.Property.DefaultValue) Then значение.SerializedValue = элемент.Value.ValueXml.InnerText
            Next
        End Sub

    End Class

End Namespace
