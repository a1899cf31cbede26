Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Under Mono a setting still at its default is saved as an empty value, so the next start
        ''' would read empty settings file names. Setting each value to itself saves it as read.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As System.Configuration.SettingsPropertyValue In PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
        End Sub

    End Class
End Namespace
