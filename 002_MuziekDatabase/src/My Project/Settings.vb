Namespace My

    'This class allows you to handle specific events on the settings class:
    ' The SettingsSaving event is raised before the setting values are saved.
    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Every value is assigned again before it is saved: the settings provider of Mono writes
        ''' an empty value for each setting that was not assigned in this session, so a first start
        ''' would lose the defaults (the sentinel installation date, acc_status "Unknown", ...).
        ''' </summary>
        Private Sub MySettings_SettingsSaving(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each pvSetting As System.Configuration.SettingsPropertyValue In PropertyValues
                pvSetting.PropertyValue = pvSetting.PropertyValue
            Next
        End Sub

    End Class

End Namespace
