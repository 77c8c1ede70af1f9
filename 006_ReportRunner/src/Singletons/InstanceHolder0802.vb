' Call proxy: creates the project's jnClassSQL.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0802
        Public Shared Function Invoke() As Global.Report_Runner.jnClassSQL
            Return New Global.Report_Runner.jnClassSQL()
        End Function
        Public Shared Function Create() As Global.Report_Runner.jnClassSQL
            Return New Global.Report_Runner.jnClassSQL()
        End Function
    End Class
End Namespace
