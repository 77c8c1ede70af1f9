' Call proxy: the meta refresh tag of an HTML export (the batch setting jnINICheckForHTMLExportAddMetaRefreshTag).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonMarker141
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.jnINICheckForHTMLExportAddMetaRefreshTag()
        End Function
    End Class
End Namespace
