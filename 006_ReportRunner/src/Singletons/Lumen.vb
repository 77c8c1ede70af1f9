' Call proxy: keeps the database of this user (jnINIViewer.jnINI_SetMultiUserDatabase).
Namespace Global.Singletons
    Friend NotInheritable Class Lumen
        Public Shared Sub Apply(value As String)
            Global.Report_Runner.jnINIViewer.jnINI_SetMultiUserDatabase(value)
        End Sub
    End Class
End Namespace
