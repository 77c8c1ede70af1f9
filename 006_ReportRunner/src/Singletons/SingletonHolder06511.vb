' Call proxy: keeps the password of this user (jnINIViewer.jnINI_SetMultiUserPassword, which encrypts it).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder06511
        Public Shared Sub Apply(value As String)
            Global.Report_Runner.jnINIViewer.jnINI_SetMultiUserPassword(value)
        End Sub
    End Class
End Namespace
