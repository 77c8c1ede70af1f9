' Call proxy: keeps the DSN of this user (jnINIViewer.jnINI_SetMultiUserDSN).
Namespace Global.Singletons
    Friend NotInheritable Class UmberSlot
        Public Shared Sub Apply(value As String)
            Global.Report_Runner.jnINIViewer.jnINI_SetMultiUserDSN(value)
        End Sub
    End Class
End Namespace
