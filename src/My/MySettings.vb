Namespace My
Partial Friend NotInheritable Class MySettings
    ''' <summary>
    ''' Mono saves a setting that holds its default (or was not read yet) as an empty value, which
    ''' then reads back as "" (the report paths "NEW", the PostgreSQL server, port and user).
    ''' Setting each value explicitly before saving writes it.
    ''' </summary>
    Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
        For Each Value As System.Configuration.SettingsPropertyValue In PropertyValues
            Value.PropertyValue = Value.PropertyValue
        Next
    End Sub
End Class
End Namespace
