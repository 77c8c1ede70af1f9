' Call proxy: keeps whether this user overrides the DSN (jnINIViewer.jnINI_SetMultiUserDSNChecked).
Namespace Global.Singletons
    Friend NotInheritable Class FontMetrics
        Public Shared Sub Apply(value As String)
            Global.Report_Runner.jnINIViewer.jnINI_SetMultiUserDSNChecked(value)
        End Sub
    End Class
End Namespace
