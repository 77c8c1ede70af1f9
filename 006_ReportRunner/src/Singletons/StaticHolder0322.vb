' Call proxy: logs a report table on to an Access database file (jnCrystal.jnLoginAccessMDB).
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder0322
        Public Shared Function SetAccessLogOn(ByRef report As CrystalDecisions.CrystalReports.Engine.ReportDocument, tableName As String, userID As String, password As String, path As String) As Boolean
            Return Global.Report_Runner.jnCrystal.jnLoginAccessMDB(report, tableName, userID, password, path)
        End Function
    End Class
End Namespace
