' Call proxy: forwards to jnClassSQL.ConnectSQL_ReturnDataTable (the rows of a query).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1320
        Public Shared Function Apply(sql As Global.Report_Runner.jnClassSQL, connectionString As String, query As String) As DataTable
            Return sql.ConnectSQL_ReturnDataTable(connectionString, query)
        End Function
    End Class
End Namespace
