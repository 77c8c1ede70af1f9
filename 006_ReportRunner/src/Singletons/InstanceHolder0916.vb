' Call proxy: runs the query of the project's jnClassSQL for its single value (CONNECT_ReturnSingleValue).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0916
        Public Shared Sub Execute(oSQL As Global.Report_Runner.jnClassSQL)
            oSQL.CONNECT_ReturnSingleValue()
        End Sub
    End Class
End Namespace
