Namespace My

    Partial Friend NotInheritable Class MySettings

        ' Mono escribe vacíos los settings que no se han asignado en esta ejecución: se asignan todos antes de guardar.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each Propiedad As System.Configuration.SettingsProperty In Me.Properties
                Me(Propiedad.Name) = Me(Propiedad.Name)
            Next
        End Sub

    End Class

End Namespace
