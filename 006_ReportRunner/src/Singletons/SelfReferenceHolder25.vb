' Call proxy: whether the viewer saves its settings (the viewer INI's switch, jnINIViewer.jnINI_CheckForSaveINISettingsOnExit).
Namespace Global.Singletons
    Friend NotInheritable Class SelfReferenceHolder25
        Public Shared Function IsActive() As Boolean
            Return Global.Report_Runner.jnINIViewer.jnINI_CheckForSaveINISettingsOnExit()
        End Function
    End Class
End Namespace
