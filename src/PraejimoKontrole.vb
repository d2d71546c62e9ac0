Partial Friend NotInheritable Class PraejimoKontrole

    ''' <summary>
    ''' Mono's settings provider writes a setting that still has its default value as an empty
    ''' value. Each value is assigned to itself, so that every setting is written as it is.
    ''' </summary>
    Private Sub PraejimoKontrole_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
        For Each Setting As System.Configuration.SettingsPropertyValue In PropertyValues
            Setting.PropertyValue = Setting.PropertyValue
        Next
    End Sub
End Class
