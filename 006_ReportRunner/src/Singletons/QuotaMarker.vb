' Call proxy: forwards to jnClassSQL.CONNECT_ReturnSingleValue (runs its query for one value).
Namespace Global.Singletons
    Public NotInheritable Class QuotaMarker
        Public Shared Sub Apply(sql As Global.Report_Runner.jnClassSQL)
            sql.CONNECT_ReturnSingleValue()
        End Sub
    End Class
End Namespace
