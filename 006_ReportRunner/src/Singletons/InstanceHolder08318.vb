' Call proxy: keeps the user ID of this user (jnINIViewer.jnINI_SetMultiUserID).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder08318
        Public Shared Sub Apply(value As String)
            Global.Report_Runner.jnINIViewer.jnINI_SetMultiUserID(value)
        End Sub
    End Class
End Namespace
