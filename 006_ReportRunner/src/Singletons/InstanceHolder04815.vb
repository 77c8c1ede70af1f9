' Call proxy: keeps whether this user overrides the database (jnINIViewer.jnINI_SetMultiUserDatabaseChecked).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder04815
        Public Shared Sub Apply(value As String)
            Global.Report_Runner.jnINIViewer.jnINI_SetMultiUserDatabaseChecked(value)
        End Sub
    End Class
End Namespace
