' Call proxy: keeps the logon ID of this user (jnINIViewer.jnINI_SetMultiUserID).
Namespace Global.Singletons
    Friend NotInheritable Class HistoryStack
        Public Shared Sub Push(value As String)
            Global.Report_Runner.jnINIViewer.jnINI_SetMultiUserID(value)
        End Sub
    End Class
End Namespace
