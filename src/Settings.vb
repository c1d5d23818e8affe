Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono 6.8 saves a setting that still holds its default as empty, so the next start reads ""
        ' for it; a setting that has been assigned is saved as it is.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
        End Sub

    End Class

End Namespace
