Namespace My

    Partial Friend NotInheritable Class MySettings

        'Mono сохраняет пустыми настройки, которые не присваивались; присвоим их перед сохранением
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As Global.System.Configuration.SettingsPropertyValue In Me.PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
        End Sub
    End Class

End Namespace
