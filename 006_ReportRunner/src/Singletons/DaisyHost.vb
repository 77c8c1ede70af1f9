' Call proxy: logs a report table on through ODBC/OLE DB (jnCrystal.jnLoginOLEDB).
Namespace Global.Singletons
    Friend NotInheritable Class DaisyHost
        Public Shared Function SetOdbcLogOn(ByRef report As CrystalDecisions.CrystalReports.Engine.ReportDocument, tableName As String, userID As String, password As String, server As String, database As String) As Boolean
            Return Global.Report_Runner.jnCrystal.jnLoginOLEDB(report, tableName, userID, password, server, database)
        End Function
    End Class
End Namespace
