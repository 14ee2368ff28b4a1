Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Mono's settings provider writes a setting that was not assigned during the run as an
        ''' empty value, so each one is assigned its current value before the save.
        ''' </summary>
        Public Overrides Sub Save()
            For Each propiedad As Global.System.Configuration.SettingsProperty In Me.Properties
                Me(propiedad.Name) = Me(propiedad.Name)
            Next
            MyBase.Save()
        End Sub

    End Class

End Namespace
