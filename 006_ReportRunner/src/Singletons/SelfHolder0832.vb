' Call proxy: logs a report table on to its data file (Excel and other file drivers: jnCrystal.jnLoginExcelXLS, which answers True when it failed); True when it did.
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder0832
        Public Shared Function SetFileLogOn(ByRef report As CrystalDecisions.CrystalReports.Engine.ReportDocument, tableName As String, userID As String, password As String, path As String) As Boolean
            Return Not Global.Report_Runner.jnCrystal.jnLoginExcelXLS(report, tableName, userID, password, path)
        End Function
    End Class
End Namespace
