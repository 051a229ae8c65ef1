Namespace My

    Partial Friend NotInheritable Class MySettings

        Public Overrides Sub Save()
            ' Mono writes a setting that was never assigned in this session as an empty value, so
            ' each setting is assigned its own value before it is saved.
            For Each setting As Configuration.SettingsProperty In Properties
                Me(setting.Name) = Me(setting.Name)
            Next
            MyBase.Save()
        End Sub
    End Class
End Namespace
