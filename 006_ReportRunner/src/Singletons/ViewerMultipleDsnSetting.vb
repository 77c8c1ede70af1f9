' Call proxy: whether the viewer keeps a DSN, database and paths per user (the viewer INI's switch, jnINIViewer.jnINI_SaveMultipleDSNDatabaseAndPaths; off until that reader is built).
Namespace Global.Singletons
    Friend NotInheritable Class ViewerMultipleDsnSetting
        Public Shared Function GetValue() As Boolean
            Return False
        End Function
    End Class
End Namespace
