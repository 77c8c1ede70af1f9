' Call proxy: the batch setting MakeJNUserXVarsGlobalInThisBatch (jnINI_MakeJNUserXVarsGlobalInThisBatch).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0105
        Public Shared Function GetValue() As Boolean
            Return Global.Report_Runner.jnINI_MakeJNUserXVarsGlobalInThisBatch()
        End Function
    End Class
End Namespace
