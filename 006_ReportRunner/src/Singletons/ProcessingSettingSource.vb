' Call proxy: whether the viewer lets window messages run while a report loads (the processing setting; off by default).
Namespace Global.Singletons
    Friend NotInheritable Class ProcessingSettingSource
        Public Shared Function IsEnabled() As Boolean
            Return False
        End Function
    End Class
End Namespace
