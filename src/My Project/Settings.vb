Namespace My

    Partial Friend NotInheritable Class MySettings

        ''' <summary>
        ''' Under Mono a setting that was never assigned is saved empty and comes back without its
        ''' default, so every value is assigned before it is saved.
        ''' </summary>
        Public Overrides Sub Save()
            For Each p As Global.System.Configuration.SettingsProperty In Me.Properties
                Me(p.Name) = Me(p.Name)
            Next
            MyBase.Save()
        End Sub
    End Class
End Namespace
