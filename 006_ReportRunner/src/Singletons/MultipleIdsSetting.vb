' Call proxy: whether the viewer keeps the logon IDs of several users (the viewer INI's multiple-IDs switch, jnINIViewer.jnINI_SaveMultipleIDs; off until that reader is built).
Namespace Global.Singletons
    Friend NotInheritable Class MultipleIdsSetting
        Public Shared Function IsEnabled() As Boolean
            Return False
        End Function
    End Class
End Namespace
