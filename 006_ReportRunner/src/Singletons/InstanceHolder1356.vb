' Call proxy: logs a report table on to SQL Server (jnCrystal.jnLoginSQL).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1356
        Public Shared Function SetSqlLogOn(ByRef report As CrystalDecisions.CrystalReports.Engine.ReportDocument, tableName As String, userID As String, password As String, server As String, database As String) As Boolean
            Return Global.Report_Runner.jnCrystal.jnLoginSQL(report, tableName, userID, password, server, database)
        End Function
    End Class
End Namespace
