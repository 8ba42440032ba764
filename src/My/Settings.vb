Namespace My

    Partial Friend NotInheritable Class MySettings

        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            ' Mono saves a setting that still holds its default as an empty value, which the next
            ' start reads in place of the default. Assigning each value makes it save the value.
            For Each spvSetting As System.Configuration.SettingsPropertyValue In Me.PropertyValues
                spvSetting.PropertyValue = spvSetting.PropertyValue
            Next
        End Sub
    End Class
End Namespace
